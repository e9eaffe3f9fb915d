' Holds the fields and constructor of a partial form class; as partial declarations, they are
' shared with every other part of the same class.
Imports System.Data.SqlClient
Imports DentalLibrary
Imports System.Management
Imports BLL


Partial Public Class frmIncomingQC

#Region "Field"
    Public Mid As Integer = 0

    Dim OldOrderInfo As New ArrayList
    ''' <summary>
    ''' Starts at -1, an index no grid row has, until a row is recorded.
    ''' </summary>
    Dim SelectIndex As Int16 = -1 '记录右击的时候所选的行号
    Dim OldMannexInfo As New ArrayList


    Public DefaultQCText() As String = {"订单信息录入完整", "模型状况良好", "随单附件齐全"}
    Public QC_ID As Integer = 0 '获取得到收件QC表的accID
    ''' <summary>
    ''' 0:正常模式，1：已收货模式 ，2：已完成图像采集
    ''' </summary>
    ''' <remarks></remarks>
    Dim sate As Integer = 0
    Dim drHaveChoose As Integer = 0
#End Region

    Dim MIDInfoChage As Integer = 0

#Region "获取数据集"
    Private dept As String = ""
    Dim cls As New ClassSQL


#End Region

    ''' <summary>
    ''' InitializeComponent runs first so the designer-built controls exist before the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


#Region "datagridview操作"
#Region "Annex"
#End Region


#End Region


    Dim flag As Integer = 0

End Class
