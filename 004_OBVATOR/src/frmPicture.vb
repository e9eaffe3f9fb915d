' Declares a form with nine picture boxes, nine labels, six buttons, a file-open dialog and a
' panel. It also holds shared fields for database connection settings, nine picture counters, a
' save path and order data. Shared fields belong to the class rather than to one window, so every
' instance, and any code using frmPicture.X, sees the same values. Instance field initializers run
' before the constructor body, so creating the form also builds a capture object and a message
' form and queries the database.
Imports System.Data.SqlClient
Imports QueryInterface
Imports DirectX.Capture
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPicture
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' By the time InitializeComponent runs, the field initializers below have already run, so a
    ''' failing database query throws before any control exists.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is False when called from a finalizer, and managed objects must not be touched
        ' then; components stays Nothing if nothing was added to it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always reached, so the window handle and child controls are released even when
        ' components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnPhoto As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnInput As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents picNine As System.Windows.Forms.PictureBox
    Friend WithEvents picEight As System.Windows.Forms.PictureBox
    Friend WithEvents picSeven As System.Windows.Forms.PictureBox
    Friend WithEvents picSix As System.Windows.Forms.PictureBox
    Friend WithEvents picFive As System.Windows.Forms.PictureBox
    Friend WithEvents picFour As System.Windows.Forms.PictureBox
    Friend WithEvents picThree As System.Windows.Forms.PictureBox
    Friend WithEvents picTwo As System.Windows.Forms.PictureBox
    Friend WithEvents picOne As System.Windows.Forms.PictureBox
    Friend WithEvents libTime9 As System.Windows.Forms.Label
    Friend WithEvents libTime8 As System.Windows.Forms.Label
    Friend WithEvents libTime7 As System.Windows.Forms.Label
    Friend WithEvents libTime6 As System.Windows.Forms.Label
    Friend WithEvents libTime5 As System.Windows.Forms.Label
    Friend WithEvents libTime4 As System.Windows.Forms.Label
    Friend WithEvents libTime3 As System.Windows.Forms.Label
    Friend WithEvents libTime2 As System.Windows.Forms.Label
    Friend WithEvents libTime1 As System.Windows.Forms.Label
    Friend WithEvents btnBefore As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents odlgImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    '------------------------------------------数据库连接--------------------------------------
    Private Shared Kind As Integer       '区分登陆方式，0代表是正常版，为1的时候是工人登陆，为3的时候是攻略版
    Private Shared DBSever As String
    Private Shared DBName As String
    Private Shared DBUser As String
    Private Shared DBPass As String
    Public Shared MID As Integer '顾客ＩＤ
    '------------------------------------------数据库连接--------------------------------------
    Dim LJcount As Boolean = False
    ''' <summary>
    ''' One connection object is shared by all instances and outside code, so opening or closing it
    ''' affects every user.
    ''' </summary>
    Public Shared MY_con As SqlConnection
    Public Shared picnumber1 As Integer
    Public Shared picnumber2 As Integer
    Public Shared picnumber3 As Integer
    Public Shared picnumber4 As Integer
    Public Shared picnumber5 As Integer
    Public Shared picnumber6 As Integer
    Public Shared picnumber7 As Integer
    Public Shared picnumber8 As Integer
    Public Shared picnumber9 As Integer
    ''' <summary>
    ''' Per instance, unlike the shared fields, and Nothing until an array is assigned, so indexing
    ''' it earlier throws.
    ''' </summary>
    Public picpathlist() As String  '图片的所有路径

    Public Shared IP As String
    Public Shared username As String
    Public Shared userpass As String
    '---------------------------下面这行是获取保存图片的路径的语句，如无特殊情况请不要改动
    Public Shared path As String

    '-----------------------------------------------------------
    Public Shared dingdanhaoma As String '订单号码
    Public Shared status As Integer
    Public Shared daorufuzhi As Boolean '如果是导入复制过来的，不能自动生成条码
    Public Shared DDHM As String '订单号码，在重修整平中引用

    Public Shared GHDD As Boolean

    Private VC As New ClassVedioCapture
    Private msg As New frmShowMSG
    ''' <summary>
    ''' Runs on every new instance. The result goes through CInt, so a value that cannot convert to
    ''' Integer throws while the form is being constructed.
    ''' </summary>
    Private isAutoAdd As Integer = CInt(GetFirstRecord("select ID from systemset where kind='AutoRemark' and Value1='6'", 1, 0))
End Class
