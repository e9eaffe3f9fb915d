' Part of the input form that keeps the latest query-interface precheck arguments and declares
' value types for grouping panel order data. Content carries an order's positions, prices and
' price lists, OldContent keeps a subset of those fields, and PContent describes one position's
' image and record.
Imports BLL.CommonClass
Imports System.Collections
Imports QueryInterface
Imports QueryInterface.Model
Imports System.Windows.Forms

Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call overwrites checkArgs, so later readers see only the most recent precheck event.
    ''' </summary>
    Private Sub QueryInterface_Precheck(ByVal sender As Object, ByVal e As QueryInterfacePrecheckEventArgs)
        checkArgs = e
    End Sub

    ''' <summary>
    ''' As a Structure it is copied on assignment, so edits to a copy leave the original unchanged.
    ''' </summary>
    Private Structure BrigeAndLost
        Public intKind As Integer
        Public intStart As Integer
        Public intEnd As Integer
        Public strPro As String
    End Structure

#Region "Global Field"

    '*****
    'P:Panel
    'B:Board
    '*****

    Private Structure Content
        Dim strPName As String  'Panel Order No 客户订单号
        ''' <summary>
        ''' ArrayList is a reference type, so copies of a Content share this same list.
        ''' </summary>
        Dim listPos As ArrayList    ' Position (客户订单号对应的panel)
        Dim strColor As String
        Dim strMaterial As String
        Dim decPrice As Decimal
        Dim intIsCount As Integer    '是否计算价格
        'Panel Order No, Price 

        Dim decRPrice As Decimal
        Dim strDetailInfo As String
        Dim decOnePrice As Decimal      '每块的单价
        Dim decOneRPrice As Decimal     '每块的返价
        Dim listPrice As ArrayList
        Dim listRPrice As ArrayList
    End Structure

    Private Structure OldContent
        Dim strPName As String  'Panel Order No 客户订单号
        Dim listPos As ArrayList    ' Position (客户订单号对应的panel)
        Dim decPrice As Decimal
        Dim intIsCount As Integer    '是否计算价格
        'Panel Order No, Price 

        Dim decRPrice As Decimal
        Dim decOneRPrice As Decimal     '每块的返价

    End Structure

    ''' <summary>
    ''' Public, unlike the other structures here, so it can appear in members visible outside the
    ''' form.
    ''' </summary>
    Public Structure PContent
        Dim intMID As Integer       '对应panel的ID 
        Dim intPos As Integer       '位置 
        Dim imgPic As Image         '图片 
        Dim IsExist As Integer      '是否已经存在 
        Dim intPMPID As Integer            'Panel Mian Pro ID 
        Dim strInfo As String
        Dim datGet As DateTime
        Dim PicName As String

    End Structure


#End Region
End Class
