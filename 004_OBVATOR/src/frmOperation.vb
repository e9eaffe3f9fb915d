' Declares the fields and lifetime code of a Windows Forms window: one WithEvents field per
' control, plus private state for dates, paging, XML and lists. The constructor calls
' InitializeComponent, which must run before any code uses these control fields. Dispose releases
' the components container only on an explicit dispose, and always passes the call on to the base
' form.
Imports DentalLibrary
Imports ReworkManage
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Aspose.Cells
Imports ChatBoxProject.ChatBox
Imports ChatBoxProject.UserOperation

Imports System
Imports System.Drawing.Printing

Imports DPI.Thread
Imports DPI.Thread.ThreadClass

Imports System.Management

Partial Public Class frmOperation
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clause on them follows the field: assigning
    ''' a new control to a field moves its handlers to that control.
    ''' </summary>
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents grpTime As System.Windows.Forms.GroupBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents cmdSearchAll As System.Windows.Forms.Button
    Friend WithEvents chkSum As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllSum As System.Windows.Forms.CheckBox
    Friend WithEvents chkReDo As System.Windows.Forms.CheckBox
    Friend WithEvents chkFirst As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdChart As System.Windows.Forms.Button
    Friend WithEvents cmdContrast As System.Windows.Forms.Button
    Friend WithEvents cboTimeKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlKind As System.Windows.Forms.Panel
    Friend WithEvents tlpRemind As System.Windows.Forms.ToolTip
    Friend WithEvents cmdBoxsColor As System.Windows.Forms.Button
    Friend WithEvents chkCancel As System.Windows.Forms.CheckBox
    Friend WithEvents chkNormal As System.Windows.Forms.CheckBox
    Friend WithEvents chkFinished As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnFinished As System.Windows.Forms.CheckBox
    Friend WithEvents chkCharge As System.Windows.Forms.CheckBox
    Friend WithEvents chkFree As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents cboReDoKind As System.Windows.Forms.ComboBox
    Friend WithEvents TabKind As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tvCustom As System.Windows.Forms.TreeView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tvSB As System.Windows.Forms.TreeView
    Friend WithEvents Label10 As System.Windows.Forms.Label

    Private intCurrentRowNum As Integer
    ''' <summary>
    ''' Page counting starts at 1, so the first page is numbered 1 unless code resets this field.
    ''' </summary>
    Private intPageNum As Integer = 1
    Private strFValue3 As String = ""

    ''' <summary>
    ''' The document is created with the form, so this field is never Nothing, though it starts
    ''' empty.
    ''' </summary>
    Private xmlInfo As New Xml.XmlDocument
    ''' <summary>
    ''' Dim at class level is Private. An ArrayList holds Object values, so reads need a cast.
    ''' </summary>
    Dim listMonths As New ArrayList
    Private strDateK As String = ""
    Private strJoin As String = ""
    ''' <summary>
    ''' These three strings start as Nothing, unlike the "" defaults above. In VB, Nothing = "" is
    ''' True with the = operator, but calling a method on them before assignment would throw.
    ''' </summary>
    Private strDateKind As String
    Private datStart As String
    Private datEnd As String

    Dim listContrastCols As New ArrayList

    Dim IsDateChanging As Boolean = False
    Dim StartNewTry As Integer = 0
    Dim IsProvinceFist As Integer = 0

    Dim intFlage As Integer = 0
    Dim Flage As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when a finalizer calls this method; then other managed objects such
        ' as components must not be touched.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs in both cases, so the base form always gets to release its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
