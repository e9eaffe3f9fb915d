<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFinished
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents txtFNo As System.Windows.Forms.TextBox
    Friend WithEvents chkPFinish As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoFinish As System.Windows.Forms.CheckBox
    Friend WithEvents txtENo As System.Windows.Forms.TextBox
    Friend WithEvents txtEName As System.Windows.Forms.TextBox
    Friend WithEvents cmdFinished As System.Windows.Forms.Button
    Friend WithEvents cmdReDoTo As System.Windows.Forms.Button
    Friend WithEvents cmdPCard As System.Windows.Forms.Button
    Friend WithEvents msgResult As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents txtDept As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pdocMDCard As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreTest As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents chkSameFNo As System.Windows.Forms.CheckBox
    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuFinished As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCard As System.Windows.Forms.MenuItem
    Friend WithEvents cboFrmKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents txtField As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboHName As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pdocKTJC1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents pdocKTJC2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreC2 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cboTimeKind As System.Windows.Forms.ComboBox
    Friend WithEvents cmdPrintTable As System.Windows.Forms.Button
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents chkAutoSend As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpSendTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboSendTT As System.Windows.Forms.ComboBox
    Friend WithEvents mnuSend As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents cboSearchKind As System.Windows.Forms.ComboBox
    Friend WithEvents mnuBackFinish As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBackSend As System.Windows.Forms.MenuItem
    Friend WithEvents lblContents As System.Windows.Forms.Label
    Friend WithEvents chkPrintPrice As System.Windows.Forms.CheckBox
    Friend WithEvents mnuPrintFinished As System.Windows.Forms.MenuItem
    Friend WithEvents PrintPreFinish As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cboPayKind As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSaveAs As System.Windows.Forms.Button
    Friend WithEvents pdocDefCard As System.Drawing.Printing.PrintDocument
    Friend WithEvents pdocKTJ As System.Drawing.Printing.PrintDocument
    Friend WithEvents mnuPro As System.Windows.Forms.MenuItem
    Friend WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkOnlyNeedSend As System.Windows.Forms.CheckBox
    Friend WithEvents chkLable As System.Windows.Forms.CheckBox
    Friend WithEvents mnuLable As System.Windows.Forms.MenuItem
    Friend WithEvents chkPCard As System.Windows.Forms.CheckBox
    Friend WithEvents cboCard As System.Windows.Forms.ComboBox
    Friend WithEvents chkTryWithShelf As System.Windows.Forms.CheckBox

    Private printcard As String = ""
    Private printper As String = ""
    Private printcode As String = ""
    Private printreport As String = ""
    Private xmlInfo As New System.Xml.XmlDocument
    Private strFValue3 As String = ""
    Private listID As New ArrayList
    Private TempListMID As New ArrayList
    Private strFNoID As String = ""
    Private strHospitalName As String = ""
    Private strAreaName As String = ""
    Private strItems As String = ""
    Private datFDate As Date
    Private strColor As String = ""
    Private strMaterial As String = ""
    Private strKindAndCount As String = ""
    Private strKind As String = ""
    Private strPFID As String
    Private intPRow As Integer = 0
    Private listTKindP As New ArrayList
    Private strPrintRange As String = ""
    Private intCardCount As Integer = 1
    Private intCardInterv As Integer = 0
    Private intCardLeft As Integer = 0
    Private intCardTop As Integer = 0
    Private intProSafeDate As Integer = 0
    Private listMsgRows As New ArrayList
    Private intCardMID As Integer = 0
    Private listCPKind As New ArrayList
    Private listCPKind1 As New ArrayList
    Private listCPKind2 As New ArrayList
    Private strFValue5 As String = ""
    Private strFValue6 As String = ""
    Private intCurrentRowNum As Integer = 0
    Private intPageNum As Integer = 1
    Private strTimeKind As String = "DeliverDate"
    Private listColsPos As New ArrayList
    Private listColsNum As New ArrayList
    Private listColContent As New ArrayList
    Private listColsWidth As New ArrayList
    Private IsChangeFTime As String = ""
    Private strBoxNum As String = ""
    Private strSaleMan As String = ""
    Private intIsPrintPrice As Integer = 1
    Private intPRowEnd As Integer = 0
    Private listTempPrintC As New ArrayList
    Private intPRows As Integer = 0
    Private strAllPos As String = ""
    Friend PKC As PKContent
    Private blnHaveCardFormat As Boolean = False
    Private strFNo As String = ""
    Public listSearchMID As New ArrayList
    Private listTKind As New ArrayList
    Private listPrice As New ArrayList
    Private listPrintMID As New ArrayList
    Private strPrintMID As String = ""
    Private strContrastF As String = ""
    Private strContrastS As String = ""
    Private strSaveToProce As String = ""
    Private strChangeTryState As String = ""
    Private intLeftToTab As Integer = 0
    Private isPrintBarCode As Integer = 0
    Private SendFinishTime As Integer = -1
    Private isKindPostNum As Integer = 0
End Class
