Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Dim frm As New frmLogin()
        If modGlobalparameter.gLessFile Then End
        frm.ShowDialog()
        If Not modGlobalparameter.blnLogOk Then End
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer 所需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMnu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPJ As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScheduling As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPJSet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuE As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEmploy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPower As System.Windows.Forms.MenuItem
    Friend WithEvents mnuC As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCustom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProvider As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBooking As System.Windows.Forms.MenuItem
    Friend WithEvents mnuS As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEnd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLock As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPJBooking As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLog As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPassWord As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProduct As System.Windows.Forms.MenuItem
    Friend WithEvents mnuState As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProSet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefPro As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorSet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProRemind As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefHospital As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSPro As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSalary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIssueSalary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefDept As System.Windows.Forms.MenuItem
    Friend WithEvents mnuParameter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSystem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents tmrTry As System.Windows.Forms.Timer
    Friend WithEvents tlbMain As System.Windows.Forms.ToolBar
    Friend WithEvents tlbBooking As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbRemind As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbSPro As System.Windows.Forms.ToolBarButton
    Friend WithEvents imgLstBar As System.Windows.Forms.ImageList
    Friend WithEvents mnuOperation As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFinance As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReg As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProcess As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInsideR As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSearchPro As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuControl As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInterOuterRedoSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFProduct As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBlackList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBMaterial As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInputInfo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEmpRemind As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBackUp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRestore As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOur As System.Windows.Forms.MenuItem
    Friend WithEvents tmrMenuBar As System.Windows.Forms.Timer
    Friend WithEvents imgLstMenu1 As System.Windows.Forms.ImageList
    Friend WithEvents imgLstMenu2 As System.Windows.Forms.ImageList
    Friend WithEvents mnuFinished As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbProc As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuRAPDef As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRewardsAP As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDormitory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelayOrAsk As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExchangeRate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBigRemind As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetOutData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSuperabundance As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVoucher As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbDAndA As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuMMaterial As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCapacity As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWorkCount As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTranOrders As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDisinfect As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEndQC As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbDisinfect As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbPQC As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbOutQC As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuOrderPicture As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSearchQC As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWebSite As System.Windows.Forms.MenuItem
    Friend WithEvents tmrInit As System.Windows.Forms.Timer
    Friend WithEvents mnuDeptWork As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWasteSteel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLeft As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWasteSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNobleMaterial As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbInnerReDo As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuSendOrder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCardPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOperationControl As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOperationSummary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefNDept As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEmployWorkCount As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToothCC As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProcessAndDot As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSendInfo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSendPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCardNotPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintEmployInfo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProductKind As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQCContent As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewProcess As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDisinfection As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOutput As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInterOuterRedoDetailSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProcessPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAskRemind As System.Windows.Forms.MenuItem
    Friend WithEvents MnuInQC As System.Windows.Forms.MenuItem
    Friend WithEvents MnuInQCSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefReason As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBackReason As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInComeAnl As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProFinish As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProSplit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMiddle As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMaterialSet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQueryLimit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProductKindRelation As System.Windows.Forms.MenuItem
    Friend WithEvents mneOrderJudge As System.Windows.Forms.MenuItem
    Friend WithEvents mnePublishNews As System.Windows.Forms.MenuItem
    Friend WithEvents tsmiAuditing As System.Windows.Forms.MenuItem
    Friend WithEvents mneOrderReceive As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProcedureSearch As System.Windows.Forms.MenuItem
    Friend WithEvents tmrCature As System.Windows.Forms.Timer
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents mnuEfficacy As System.Windows.Forms.MenuItem

    Private objSender As Object
    Private objEventArgs As System.EventArgs
    Private strMenuShow As String = "1"
    Private blnReminded As Boolean = False
    Private strCapture As String = ""
End Class
