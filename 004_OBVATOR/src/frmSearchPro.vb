' Declares part of a Windows Forms search window: its result grid, date pickers for one date or a
' start/end range, search combo boxes and text field, print, save-as and close buttons, and a
' context menu. It also holds per-form state used alongside those controls. The constructor builds
' the controls through InitializeComponent, and Dispose releases the component container before
' the base form cleans up.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.XPath
Imports System.Object
Imports System.Drawing.Pen
Imports System.Security.Permissions
Imports ChatBoxProject
Imports BarcodeLib.Barcode
Imports System.Data.SqlClient
Partial Public Class frmSearchPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing unless a component is placed in it, which is why Dispose checks it before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents msgResult As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents grpTime As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These two options sit with one single-date picker and a start/end picker pair.
    ''' </summary>
    Friend WithEvents radDate As System.Windows.Forms.RadioButton
    Friend WithEvents radDates As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboSearchClass As System.Windows.Forms.ComboBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents cboItem As System.Windows.Forms.ComboBox
    Friend WithEvents txtField As System.Windows.Forms.TextBox
    Friend WithEvents cboField As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSaveAs As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProc As System.Windows.Forms.MenuItem
    Friend WithEvents cmdDeptWork As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents cboHName As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlFacCondition As System.Windows.Forms.Panel
    Friend WithEvents chkUnDeptFinish As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Starts as an empty document and holds no nodes until something loads it.
    ''' </summary>
    Dim xmlInfo As New XmlDocument
    Dim printcard As String = ""
    Dim printper As String = ""
    Dim printcode As String = ""
    Dim printreport As String = ""
    ''' <summary>
    ''' Both bounds are computed from Now once, when the form instance is created, so they start
    ''' equal and are not refreshed later.
    ''' </summary>
    Private strStart As String = modGlobalFunction.getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now, 1)
    Private strEnd As String = modGlobalFunction.getDateAndTime(modGlobalFunction.[getType].type_Smalldate, Now, 1)
    ''' <summary>
    ''' Untyped lists that start empty, so readers must cast each element.
    ''' </summary>
    Dim listMPID As New ArrayList()
    Dim listID As New ArrayList()
    Dim intCurrentRowNum As Integer
    ''' <summary>
    ''' Page numbering starts at 1, while the row counter above defaults to 0.
    ''' </summary>
    Dim intPageNum As Integer = 1
    Dim strFValue3 As String = ""

    Public Sub New()
        ' The base Form must be constructed before InitializeComponent adds controls to it.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not on the finalizer path.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs in both cases so the base form can release its own handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
