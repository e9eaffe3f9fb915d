' Declares the controls and private state of a Windows Forms form, builds it in the constructor
' and releases its components on disposal. Because the class is Partial, every other declaration
' of frmSearch shares these fields. The WithEvents controls stay Nothing until InitializeComponent
' assigns them, so the constructor must call it before touching any control. The imported Marshal
' members can be used without qualification.
Imports System.Data.OleDb

Imports System.Runtime.InteropServices.Marshal

Imports System.Data.SqlClient
Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to the
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    ''' <summary>
    ''' An ActiveX wrapper control, so the underlying COM grid must be available when
    ''' InitializeComponent creates it.
    ''' </summary>
    Friend WithEvents msgResult As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents grpTime As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents cboSearchClass As System.Windows.Forms.ComboBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents cboItem As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ctmResult As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents radDate As System.Windows.Forms.RadioButton
    Friend WithEvents radDates As System.Windows.Forms.RadioButton
    Friend WithEvents txtIDNo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents pnlEmploy As System.Windows.Forms.Panel
    Friend WithEvents pnlHospital As System.Windows.Forms.Panel
    Friend WithEvents txtHospital As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDoctor As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtETel As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtOtherName As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdSaveAs As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents chkShowDoctor As System.Windows.Forms.CheckBox
    Friend WithEvents mnuHosCharge As System.Windows.Forms.MenuItem
    Friend WithEvents txtSalesMan As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboWKind As System.Windows.Forms.ComboBox
    Friend WithEvents cboWName As System.Windows.Forms.ComboBox
    Friend WithEvents pnlWare As System.Windows.Forms.Panel
    Friend WithEvents pnlEmp As System.Windows.Forms.Panel
    Friend WithEvents cboWDept As System.Windows.Forms.ComboBox
    Friend WithEvents cboWEmp As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cboBigDept As System.Windows.Forms.ComboBox
    Friend WithEvents mnuShelfBack As System.Windows.Forms.MenuItem
    Friend WithEvents pnlUseRecord As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtUseRecordFNo As System.Windows.Forms.TextBox
    Friend WithEvents txtHospitalCode As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtEmpCode As System.Windows.Forms.TextBox
    Friend WithEvents pnlShelf As System.Windows.Forms.Panel
    Friend WithEvents chkBInBack As System.Windows.Forms.CheckBox
    Friend WithEvents chkShelfBack As System.Windows.Forms.CheckBox
    Friend WithEvents chkBInUnBack As System.Windows.Forms.CheckBox
    Friend WithEvents chkShelfUnBack As System.Windows.Forms.CheckBox
    Friend WithEvents cboTryShelfTKind As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Like the other WithEvents fields, this is Nothing until InitializeComponent runs.
    ''' </summary>
    Friend WithEvents tlpMSG As System.Windows.Forms.ToolTip
    Friend WithEvents updateSellMan As System.Windows.Forms.MenuItem
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cboOperatKind As System.Windows.Forms.ComboBox
    Friend WithEvents plnWaste As System.Windows.Forms.Panel
    Friend WithEvents cboWasteName As System.Windows.Forms.ComboBox
    Friend WithEvents CboWReason As System.Windows.Forms.ComboBox
    Friend WithEvents CboDoKind As System.Windows.Forms.ComboBox
    Friend WithEvents txtDOperson As System.Windows.Forms.TextBox
    Friend WithEvents txtsee As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents pnlOpHospital As System.Windows.Forms.Panel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents txtHName As System.Windows.Forms.TextBox
    Friend WithEvents chkLost As System.Windows.Forms.CheckBox
    Friend WithEvents chkNormal As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseTime As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    ''' <summary>
    ''' Created at declaration, so the XmlDocument exists before the constructor body runs and is
    ''' never Nothing while the form lives.
    ''' </summary>
    Private xmlInfo As New Xml.XmlDocument

    ''' <summary>
    ''' These four start as empty strings rather than Nothing, so concatenating or comparing them
    ''' before they are set gives no null reference.
    ''' </summary>
    Private printcard As String = ""
    Private printper As String = ""
    Private printcode As String = ""
    Private printreport As String = ""

    ''' <summary>
    ''' Created at declaration, like listColName and listMQuelity, so items can be added at any
    ''' point without a Nothing check.
    ''' </summary>
    Private selectID As New ArrayList

    Dim intCurrentRowNum As Integer
    ''' <summary>
    ''' Starts at 1, while the other counters here start at the Integer default of 0.
    ''' </summary>
    Dim intPageNum As Integer = 1
    Dim intOld As Integer
    ''' <summary>
    ''' No initialiser, so this stays Nothing until something assigns it.
    ''' </summary>
    Dim strSQLQuery As String

    ''' <summary>
    ''' Nothing until assigned, as is datEnd, unlike strFValue3, which starts empty.
    ''' </summary>
    Private datS As String

    Private datEnd As String
    Dim strFValue3 As String = ""

    Dim listColName As New ArrayList

    Dim strSeqKind As String = ""

    Dim listMQuelity As New ArrayList
    ''' <summary>
    ''' These four counters are set to 0 explicitly, which matches the Integer default.
    ''' </summary>
    Private NewHospital As Int32 = 0
    Private NewDoctor As Int32 = 0
    Private DiffDay As Integer = 0
    Private IsProvinceFist As Integer = 0
    ''' <summary>
    ''' Runs once per form instance and shows nothing itself; the form appears only when the caller
    ''' shows it.
    ''' </summary>
    Public Sub New()

        ' VB requires the base constructor call to be the first statement, so the Form base class
        ' is set up before the designer code adds controls to it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        chkUseTime.Visible = False
    End Sub


    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' True means Dispose was called directly, so managed objects may still be released; False
        ' means the finaliser is running and only the base class cleanup below runs.
        If disposing Then
            ' components stays Nothing when the designer made no container, so the check avoids a
            ' null reference during disposal.
            If Not (components Is Nothing) Then
                ' Disposing the container releases every component the designer added to it.
                components.Dispose()
            End If
        End If
        ' Called whether or not disposing is True, so the base Form always releases its own
        ' resources, including its window handle.
        MyBase.Dispose(disposing)
    End Sub

End Class
