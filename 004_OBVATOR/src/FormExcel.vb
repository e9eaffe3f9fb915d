' A Windows Forms dialog that declares its controls and a few private working fields. The
' constructor builds the controls, and Dispose releases the designer's component container before
' the base form cleans up. Most controls are WithEvents fields, so event handlers attached with
' Handles clauses connect to each control when the field is assigned. The private fields at the
' end are created with every instance and keep selection lists and flags between events.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls InitializeComponent, which in the designer pattern creates and places the controls.
    ''' Code that reads the control fields should run only after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when Dispose is called explicitly, not from the finalizer, and
        ' only then may other managed objects be touched. The Nothing check covers a form whose
        ' container was never assigned.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both the explicit and the finalizer path, so the base Form always releases its
        ' own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new grid here detaches handlers from the old
    ''' grid and attaches them to the new one.
    ''' </summary>
    Friend WithEvents dgvFormwork As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClosed As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lbchoosed As System.Windows.Forms.ListBox
    Friend WithEvents lbColums As System.Windows.Forms.ListBox
    Friend WithEvents tvNewName As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents tvName As System.Windows.Forms.TreeView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMBname As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A file dialog held as a field, so it keeps its settings between openings while the form
    ''' lives.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' The ContextMenuStrip fields and their menu items give right-click commands, and their Click
    ''' events reach this form through WithEvents.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmChangeName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CTSMdelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pbKind As System.Windows.Forms.PictureBox
    Friend WithEvents chbToothKind As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rdbAuto As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGdcolm As System.Windows.Forms.RadioButton
    Friend WithEvents nudcolmW As System.Windows.Forms.NumericUpDown
    Friend WithEvents chbBottom As System.Windows.Forms.CheckBox
    Friend WithEvents chbIsHaveLine As System.Windows.Forms.CheckBox
    Friend WithEvents chbWd As System.Windows.Forms.CheckBox
    Friend WithEvents labGX As System.Windows.Forms.Label
    Friend WithEvents ckbLostFee As System.Windows.Forms.CheckBox
    Friend WithEvents ckbWDTooth As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTposKind As System.Windows.Forms.ComboBox
    Friend WithEvents CkbToothKind As System.Windows.Forms.CheckBox
    Friend WithEvents ckbIsUSA As System.Windows.Forms.CheckBox
    Friend WithEvents cboTimeStyle As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ckbUL As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chbToothKindCount As System.Windows.Forms.CheckBox
    Friend WithEvents chbToothCount As System.Windows.Forms.CheckBox
    Friend WithEvents chkHName As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoctor As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoSheet As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroup As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Column1 through Time below are the grid's column objects, and the form can reach each column
    ''' through its field as well as by index.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnName As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnKind As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnAtt As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Time As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CTSMInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkIsNotZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkPriceZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkMergeRow As System.Windows.Forms.CheckBox
    Friend WithEvents chkBinmaterial As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotShowMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtCoTitlelRow As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label

    ''' <summary>
    ''' Integer field that starts at 0 until code assigns it.
    ''' </summary>
    Private SelectIndex As Integer
    ''' <summary>
    ''' Field initializers run before the constructor body, so this TextBox exists before
    ''' InitializeComponent. It is not one of the designer-declared controls.
    ''' </summary>
    Private txtChangeName As New TextBox
    Private listXMname As New List(Of String)
    Private listScolnamefortoothkind As New List(Of String)
    ''' <summary>
    ''' Starts True for every new form instance, so code that tests it can tell the first pass from
    ''' later ones.
    ''' </summary>
    Private IsFirst As Boolean = True
    ''' <summary>
    ''' ArrayList stores items as Object, so readers must cast each element back to its real type.
    ''' </summary>
    Private lstSelectColTime As New ArrayList
    Private lstSelectColTimeName As New ArrayList
    ''' <summary>
    ''' A ListBox made in code rather than by the designer, created with each instance in the same
    ''' way as txtChangeName.
    ''' </summary>
    Private listboxMid As New ListBox
End Class
