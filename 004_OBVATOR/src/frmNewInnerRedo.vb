' Provides the designer half of a Windows Forms form. It releases designer-owned components on
' disposal, builds its controls through InitializeComponent when constructed, and holds form-wide
' state such as a connection string, ID lists, redo and input settings, and print layout values.
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNewInnerRedo
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Extra cleanup runs only when disposing is True, and the Nothing check covers a form
        ' whose designer created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case so the form's own handle and controls are still
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' String.Replace is case-sensitive, so only the exact text Provider=sqloledb; is removed; if
    ''' it is absent, strConStr comes through unchanged.
    ''' </summary>
    Dim connStr As String = strConStr.Replace("Provider=sqloledb;", "")
    Dim MinusKind As Int32 = -1
    Dim isDeleteProcess As Boolean = False 'False 表示是单个退，true表示整个退
    Dim lstMID, lstMDID, lstMIDToothkindPos As New ArrayList
    Dim lstProAndPerson As New ArrayList
    Dim IsUseBar As Boolean = False
    Dim lstRedoPerson As New ArrayList
    Dim LstFactureno As New ArrayList
    Dim RedoReasonlst As New ArrayList
    Dim NowTable As String = ""
    Dim MustInputOption As Int32 = 0
    Public RedoID As Int32 = 0
    Public ReadMID As Int32 = 0
    Dim autoTransfer As Integer = 0
    Dim inputstr As String = ""
    Dim ISWrite As Boolean = False
    Dim SPrintSize As Size
    Dim intCaptionHeight As Integer = 0
    Dim intCaptionToTab As Integer = 0
    Dim intTableCapHeight As Integer = 0
    Dim intTableCapToTab As Integer = 0
    Dim intLeftToTab As Integer = 0
    Dim intPrintlst As New ArrayList
    Dim strSavePrint As String = ""
    Dim printer As String = ""

#Region " Windows 窗体设计器生成的代码 "

    ''' <summary>
    ''' Field initializers such as connStr run after MyBase.New and before InitializeComponent, so
    ''' code reached from InitializeComponent can already read them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

#End Region

End Class
