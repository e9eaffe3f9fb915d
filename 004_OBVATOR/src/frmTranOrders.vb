' Holds one part of a Windows Forms form class: it declares the form's controls as WithEvents
' fields plus form-level state fields, builds the form in its constructor and releases its
' component container on disposal. Option Strict On forbids implicit narrowing and late binding,
' so values read from the ArrayList fields must be cast explicitly.
Option Strict On
Imports Model
Imports BLL.Utilities
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports Microsoft.Office.Interop
Imports BLL
Imports BLL.hf
Imports Model.Print
Imports WC.clsEdxDualName
Imports System.Drawing.Printing.PrinterUnitConvert
Imports System.Xml
Partial Public Class frmTranOrders
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for components owned by the form; Dispose releases it only when it has been
    ''' created, so a form without such components skips that step.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses; each field
    ''' stays Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents txtBoxNo As System.Windows.Forms.TextBox
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboTryKind As System.Windows.Forms.ComboBox
    Friend WithEvents chkFree As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboGetTT As System.Windows.Forms.ComboBox
    Friend WithEvents cboBoxColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboDoctor As System.Windows.Forms.ComboBox
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboSex As System.Windows.Forms.ComboBox
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblFinishDate As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label

    ''' <summary>
    ''' Public, so callers can set it before the form is shown; it starts at 0.
    ''' </summary>
    Public TMID As Integer = 0
    Dim listMDID As New ArrayList
    Dim xmlInfo As XmlDocument = New XmlDocument
    Dim printcard As String = ""
    Dim printper As String = ""
    Dim printcode As String = ""
    Dim printreport As String = ""
    Dim strFValue As String = ""
    Dim strInputKind As String = ""
    Dim strFValue1 As String = ""
    Dim strFValue2 As String = ""
    Dim strFValue3 As String = ""
    Dim strFValue4 As String = ""
    Dim strFValue5 As String = ""
    Dim strFValue6 As String = ""
    Dim strSBookingNO As String = ""
    Dim strPriced As String = ""
    Dim SPrintSize As Drawing.Size
    Dim intProPriceKind As Integer = 0
    ''' <summary>
    ''' Starts at 1, unlike the other integer settings here, which start at 0.
    ''' </summary>
    Dim intIsPrintPrice As Integer = 1
    Dim intCaptionHeight As Integer = 0
    Dim IsclsAll As Boolean = False
    Dim IsIDSelect As Boolean = False
    Dim intRButton As Integer = 0
    Dim IsOperate As Boolean = False
    ''' <summary>
    ''' Has no initializer, so Visual Basic gives it 0.
    ''' </summary>
    Dim intID As Integer
    Dim IsDocSelect As Boolean = False
    Dim intAllowUnDefCus As Integer = 0
    Dim intAllowUnDefPro As Integer = 0
    Dim intFNoCount As Integer = 0
    Dim IsSelect As Boolean = False
    Dim intMID As Integer = 0
    Dim objSender As Object
    Dim objArgs As System.EventArgs
    Dim intAllowAutoIndex As Integer = 0
    Dim intAllowDefProOnly As Integer = 0
    Dim intPrintBar As Integer = 0
    Dim strBarPrinter As String = ""
    Dim listTempPrintC As New ArrayList
    Dim tpc As TempPrintC
    Dim tpd As TempPrintD

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs with disposing True from an explicit Dispose call and False from finalization; managed
    ''' components are released only in the first case, because during finalization they may already
    ''' have been finalized.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called in both cases so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
