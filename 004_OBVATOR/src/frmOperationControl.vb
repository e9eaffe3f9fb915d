' Declares the controls and per-instance state of a Windows Forms window, and handles its
' construction and disposal. The constructor builds every declared control through
' InitializeComponent, and Dispose releases the designer's component container before the base
' form cleans up. The controls include date combos and pickers, filter check boxes, period radio
' buttons from day to year, a tree view, a detail grid, a context menu and a background worker.
' The private fields below hold mutable state that the class's methods share for as long as the
' form is open.
Imports Microsoft.office.interop
Imports Microsoft.Win32
Imports VBReportLib
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOperationControl
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A false disposing value means the call comes from the finalizer, where other managed
        ' objects must not be touched, so the container is released only on an explicit Dispose;
        ' components stays Nothing when the designer added no non-visual components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases, so the form's child controls and window handle are
        ' released even when there is no components container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these fields; assigning a new object
    ''' to a field moves its handlers to that object.
    ''' </summary>
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents chkReDo As System.Windows.Forms.CheckBox
    Friend WithEvents chkFirst As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboTimeKind As System.Windows.Forms.ComboBox
    Friend WithEvents chkCancel As System.Windows.Forms.CheckBox
    Friend WithEvents chkNormal As System.Windows.Forms.CheckBox
    Friend WithEvents chkFinished As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnFinished As System.Windows.Forms.CheckBox
    Friend WithEvents chkCharge As System.Windows.Forms.CheckBox
    Friend WithEvents chkFree As System.Windows.Forms.CheckBox
    Friend WithEvents cboEndDate As System.Windows.Forms.ComboBox
    Friend WithEvents cboStartDate As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents btnChart As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents rdbDay As System.Windows.Forms.RadioButton
    Friend WithEvents rdbYear As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSeason As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rdbWeek As System.Windows.Forms.RadioButton
    Friend WithEvents dgwDetail As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabKind As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboHName As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dtpStar As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpAll As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkMoney As System.Windows.Forms.CheckBox
    Friend WithEvents chkNum As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so form controls must be updated only from the
    ''' ProgressChanged or RunWorkerCompleted handlers, which run on the UI thread when started from
    ''' it.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbMoneyOrder As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNumOrder As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tvSB As System.Windows.Forms.TreeView
    Friend WithEvents cboReDoKind As System.Windows.Forms.ComboBox
    Friend WithEvents cboxStatByCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' The context menu and its single detail item are created together by InitializeComponent, so
    ''' tsmnDetail is Nothing until the constructor has run.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmnDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboFacKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboOperator As System.Windows.Forms.ComboBox
    Friend WithEvents chkIntry As System.Windows.Forms.CheckBox
    Friend WithEvents chkFirstTry As System.Windows.Forms.CheckBox
    Friend WithEvents chkTry As System.Windows.Forms.CheckBox
    Friend WithEvents grpTry As System.Windows.Forms.GroupBox
    Friend WithEvents pnlTry As System.Windows.Forms.Panel
    Friend WithEvents chkReturn As System.Windows.Forms.CheckBox
    Friend WithEvents chkBefore As System.Windows.Forms.CheckBox
    Friend WithEvents chkmid As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboMQuality As System.Windows.Forms.ComboBox
    Friend WithEvents cmdMoreSalers As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboCity As System.Windows.Forms.ComboBox
    Friend WithEvents cboCounty As System.Windows.Forms.ComboBox
    Friend WithEvents cboArea1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Class-level Dim in a class is Private, so this flag is per form instance and starts False
    ''' each time a new form is created.
    ''' </summary>
    Dim IsDateChanging As Boolean = False

    Dim strDateKind As String = "" '   100924  控制日 周 月 季等日期

    ''' <summary>
    ''' These string fields all start empty, so any code reading them before assignment gets an
    ''' empty string rather than Nothing.
    ''' </summary>
    Dim MechanicStr As String = ""
    Dim MdetailStr As String = ""
    Dim strDateK As String = ""
    ''' <summary>
    ''' Holds an Integer, not text; it starts at 0 for each new form.
    ''' </summary>
    Dim strIndex As Integer = 0

    Dim strPublic As String = "" '   '100330 为了使明细操作的下级单位合计与其他得合计对应上

    Dim strJoin As String = "" '100330 为了使员工设定按钮里的初始化值传进来的值 变量

    '100330 明细的时候  重做 次数等  是指重做次数的合计 不是总数
    '100330 初试是指  重做里面的初始化单子 就是第一次操作的单子


    Dim StartNewTry As Integer = 0
    Dim strMoreSalers As String = "" '加入地区的判断

    ''' <summary>
    ''' Integer state starting at 0; no other value is set in the code shown here.
    ''' </summary>
    Dim Flage As Integer = 0

    ''' <summary>
    ''' Integer state starting at 0 for each form instance.
    ''' </summary>
    Dim IsProvinceFist As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run before any control field is read; until then every WithEvents
    ''' field above is Nothing and any access throws a NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
