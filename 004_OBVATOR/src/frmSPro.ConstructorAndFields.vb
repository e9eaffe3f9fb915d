' Builds and tears down the frmSPro window and declares the state its members share: a few
' controls, print and export settings, and two SQL fragments. The constructor only runs
' InitializeComponent, and Dispose releases the designer container before handing off to the base
' form. ColDgvStr supplies a select list and GroupStr its matching group-by clause. Because the
' select list reads color and material through max(), every plain m column it names must also
' appear in GroupStr, or the query is invalid.
Imports OBVATOR.DataFactory.DataFactory
Imports OBVATOR.DataFactory
Imports C1.C1Excel
Imports System.Drawing
Imports BarcodeLib.Barcode

Imports OBVATOR.Model


Imports Aspose.Cells

Imports System.Management

Partial Public Class frmSPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers such as ColDgvStr run before InitializeComponent, so they cannot depend
    ''' on any control being created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose, not during finalization; the
        ' base form is disposed in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlConcretion As System.Windows.Forms.Panel
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents cboHName As System.Windows.Forms.ComboBox

#Region "全局变量"
    Dim strFValue As String = "", strFValue1 As String = "", strFValue2 As String = "", strFValue3 As String = "", strFValue5 As String = "", strFValue6 As String = "", strFValue7 As String = "", strSaveAsKind As String = "" 'Excel
    Dim intCurrentRowNum As Integer = 0, intPageNum As Integer = 1, intPrintKind As Integer = 0
    ''' <summary>
    ''' datStart and datEnd are held as strings, not DateTime. listID and listTKindP are created
    ''' here, so they are never Nothing when first used.
    ''' </summary>
    Private strH As String, strD As String, strP As String, datDate As DateTime, strLT As String = "", strRT As String = "", strLB As String = "", strRB As String = "", strUP As String = "", strDown As String = "", strCols() As String, listID As New System.Collections.ArrayList, datStart As String, datEnd As String, strPFID As String, intPRow As Integer = 0, intPRowEnd As Integer = 0, strHospitalName As String = "", strAreaName As String = "", strItems As String = ""
    Private intPRows As Integer = 0, intCardRows As Integer = 0, listTKindP As New System.Collections.ArrayList, datFDate As DateTime
    Private strColor As String = "", strMaterial As String = "", strKindAndCount As String = "", strKind As String = "", strBoxNum As String = "", strSaleMan As String = ""
    Private intIsPrintPrice As Integer = 1  '是否打印价格 0不打印，1为打印
    Private strPrintRange As String = ""    '打印范围
    Private intProSafeDate As Integer = 0   '生成货期安全天数
    Private strSequence As String = ""  '打印序号
    Private listTempPrintC As New System.Collections.ArrayList

    Private tpc As TempPrintC
    Private a As Object, b As EventArgs

    Private intRightPressKind As Integer = 0
    ''' <summary>
    ''' With As New after several names, VB creates a separate ArrayList for each name, so
    ''' listColsWidth and listColsPos never share one list. The same holds for listTKind and
    ''' listPrice.
    ''' </summary>
    Private listColsWidth, listColsPos As New System.Collections.ArrayList
    Private strPrintCardKind2 As String = ""
    Private listQDHXCard2 As New System.Collections.ArrayList
    Private strCardKind As String = ""
    Private intDo As Integer = 0, intFinish As Integer = 0, intFinishPCount As Integer = 1, intFinishPDiv As Integer = 0
    Private blnHaveCardFormat As Boolean = False
    Private intTableCols As Integer = 18, strRemindUnPay As String = ""
    Private listTKind, listPrice As New System.Collections.ArrayList
    Private intPrintOtherName As Integer = 0
    Private intProCardPrint As Integer = 0, intProCardOneLine As Integer = 0
    Private SendFinishTime As Integer = -1   '标记退回勾选时间字段

    Private WorkCount As Integer = 0 ''未录制卡片数量
    Private CapNo2 As String = "", CapName As String = "", CapTel As String = ""
    ''' <summary>
    ''' The alias of the MQuality column is taken from gstrTryKind once, when this initializer runs
    ''' at construction. Later changes to that value do not reach this string. The current-process
    ''' column is empty when Finished is 1 or 5, with null counted as 0. Otherwise it shows the
    ''' DProcedure of the MProcedure row with the highest ID for the order. For example, an order
    ''' with Finished null and process rows 7 and 9 shows row 9. The two log columns give 是 when at
    ''' least one matching BookingInLog row exists, and 否 otherwise.
    ''' </summary>
    Private ColDgvStr As String = "  m.HName '客户单位',m.FactureNo '制作单号', " & _
                         " m.DName '医生', m.PName '患者', m.AcceptDate '收模日期', " & _
                         " m.FinishDate '完成时间',m.DeliverDate '计划交货时间',m.SendTime '发货时间' ," & _
                         "(select top 1 namecode from hospital where name=m.hname ) '医院编码',m.ProKind '订单类型',( case when isnull(Finished,0) in(1,5) then " & _
                         "'' else " & _
                         "(select DProcedure from MProcedure where MProcedure.ID=(Select Max(ID) from MProcedure pp Where pp.MID=m.id) )" & _
                         " end )  '当前工序',  m.Sub '金额', m.BoxNo '盒号',m.Remark '备注', " & _
                         "MQuality '" & gstrTryKind & "',  max(md.color) '颜色',max(md.Material) '收费材料',(select SUM(MCount) from BInMaterial where MID =m.ID) '收费材料重量',CustomNum '客户单号',m.SendMan '业务员'," & _
                         "(select (case when count(ID)>0 then '是' else '否' end ) from BookingInLog where mid =m.ID and WorkContent='制卡') '是否制卡'," & _
                         "(select (case when count(ID)>0 then '是' else '否' end ) from BookingInLog where mid =m.ID and WorkContent='送货单') '送货单是否打印'," & _
                         "m.PNameNo '患者卡号' "
    ''' <summary>
    ''' Grouping on m.ID collapses joined detail rows to one row per order. It also lists InputDate
    ''' and NeedSend, which the select list does not return. The leading space lets this text be
    ''' appended straight after a where clause.
    ''' </summary>
    Private GroupStr As String = " group by  m.ID, m.HName,m.FactureNo, " & _
                        " m.DName, m.PName,m.PNameNo, m.InputDate , m.Remark,  " & _
                        " m.BoxNo, m.ProKind,M.AcceptDate,m.DeliverDate,m.SendTime," & _
                        " m.FinishDate,m.MQuality ,m.NeedSend,m.Finished ,m.Sub,CustomNum,m.SendMan "
    Private ColDgvLst As New ArrayList
    Private ColDgvColWidth As String = ""
    Private ColOrderBy As String = ""
    Private isPrintBarCode As Integer = 0
    Private IsSelect As Boolean = False
    Private IsSpell As Boolean = False ''当前模板打印报表是否为拼单打印
    Private StartNewTry As Integer = 0 '' 导出模板，是否开始从第两行输出，
    Private PublicStr As String = ""
    Private lstKind As New ArrayList '''判定是否修复况导出Excel时隐藏制作栏目
    Private batchSearch As Boolean = False
    Private IsProvinceFist As Integer = 0 '''判定导出Excel时，是否按照省来排序
    Private Sglist As ArrayList = New ArrayList
    Private status As Integer
    Private Kind As Integer = -1
#End Region
End Class
