' Holds the paging, date-range and export state for a search form, builds a connection from the
' shared connection string, and frees its designer components when the form is disposed.
Imports System.Math
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports SourceGrid2
Imports DentalLibrary
Imports DentalLibrary.Data
Imports System.Data.OleDb
Imports ADODB
Imports WarehouseMe
Imports System.Drawing.Printing
Imports Aspose.Cells

Imports Heng9AreaGuid
Imports DentalLibrary.paging
Partial Public Class frmNewSearch
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Private recordsCount As Integer = 0 '记录总数
    Private eachRecords As Integer = 200    '每页的记录数
    Private visableColumns As String() '要显示的列
    Private pc As New Paging()

    Private dateFrom As String
    Private dateTo As String
    ''' <summary>
    ''' Strips the "Provider=sqloledb;" clause from the shared connection string. Replace is
    ''' case-sensitive, so a clause with different casing stays in.
    ''' </summary>
    Private connectionInit As New ConnectionInit(strConStr.Replace("Provider=sqloledb;", ""))

    Private IsSelect As Boolean = False
    Private IsSpell As Boolean = False
    Private strFValue1 As String = ""
    Private addSqlConditionForExport As String = ""
    Private particularOrderIds As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    '窗体重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not when disposing is False
        ' (finalizer path). The base call runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
