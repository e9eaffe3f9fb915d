Partial Class frmInputInfo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        xmlInfo = New System.Xml.XmlDocument()
        strFValue = ""
        strSavePrint = ""
        strcode = ""
        strform = ""
        strcard = ""
        strInputKind = ""
        strFValue1 = ""
        strFValue2 = ""
        strFValue3 = ""
        strFValue4 = ""
        strFValue6 = ""
        strFValue7 = ""
        strFValue8 = "0"
        strFValue9 = ""
        strFValue10 = ""
        strFValue11 = ""
        strFValue12 = ""
        strIndex = 0
        strSavePName = 0
        intChageProTime = 0
        intProductPrice = 0
        strSBookingNO = ""
        intBoxNo = 0
        strPriced = ""
        intProPriceKind = 0
        IsclsAll = False
        IsIDSelect = False
        intRButton = 0
        listDetail = New System.Collections.ArrayList()
        listOldDetail = New System.Collections.ArrayList()
        listBLDetail = New System.Collections.ArrayList()
        checkArgs = Nothing
        IsOperate = False
        IsDocSelect = False
        intAllowUnDefCus = 0
        intAllowUnDefPro = 0
        intFNoMidCount = 0
        intFNoMaxCount = 0
        IsSelect = False
        intMID = 0
        isSproRead = 0
        intOldMID = 0
        intAllowAutoIndex = 0
        intCorderKind = 0
        intAllowDefProOnly = 0
        strPrintBar = ""
        intAllowDelete = 0
        IsSpell = False
        intTestTime = 0
        strSaveToProce = ""
        strFNoBarPrint = ""
        strBigDeptProOnly = ""
        strDoctorH = 0
        strBoxColorTime = modDataBase.GetFirstRecord("select Value1 from SystemSet where Kind='BoxColorTime'", 0, 0)
        strAutoRemark = modDataBase.GetFirstRecord("select distinct Value1 from SystemSet where kind='AutoRemark'", 0, 1)
        strTestTime = ""
        OrderEnterControl = New System.Collections.ArrayList()
        OrderEnterSeq = New System.Collections.Hashtable()
        OrderEnterSeqPrevious = New System.Collections.Hashtable()
        OrderF10Seq = New System.Collections.Hashtable()
        intLimitTime = 0D
        intfroTime = 0
        IsNotPrintCap = False
        strCheckCapContent = ""
        intCheckPrintX = -1000
        intCheckPrintY = -1000
        listPriceRange = New System.Collections.ArrayList()
        listRPriceRange = New System.Collections.ArrayList()
        flag = 0
        NewHospital = 0
        NewDoctor = 0
        DiffDay = 0
        RePair = 10D
        Redo = 10D
        RedoFree = 0
        IsPic = 0
        PicAutoSave = 0
        Action = 0
        S_things = 0
        Order = 0
        RedoAllPos = 1
        MaxProductDays = 0D
        IsInputReason = 0
        IsDeleteReason = 0
        IsForegin = "0"
        StartNewTry = 0
        RedoOldMID = 0
        oldFactureNo = ""
        FacLastTime = ""
        IsCode = 0
        NoWareHouse = 0
        IsFirst = 0
        strChange3Time = "000"
        IsRead = 0
        intSaveThenPrint = 0
        lstOldToothKindAndPos = New System.Collections.ArrayList()
        lstOldSub = New System.Collections.ArrayList()
        lstOldRSub = New System.Collections.ArrayList()
        tryKind = 0
        tryShelfKind = 0
        OldMid = 0
        isSelectValueChanged = False
        SelectValueIndex = 0
        isTrying = 0
        listShowID = New System.Collections.ArrayList()
        intCtrPic = 0
        intRow = 1
        UrlStr = ""
        OpenPic = 0
        iDevice = 0
        selectPicName = ""
        VC = New ClassVedioCapture()
        YZBTnext = True
        YZBTbefore = True
        hang = 0
        shexiangtou = True
        lstEID = New System.Collections.ArrayList()
        lstDID = New System.Collections.ArrayList()
        lstPID = New System.Collections.ArrayList()
        lstReasonID = New System.Collections.ArrayList()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents txtBoxNo As System.Windows.Forms.TextBox
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboDoctor As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboHName As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboSex As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblBKind As System.Windows.Forms.Label
    Friend WithEvents cboProKind As System.Windows.Forms.ComboBox
    Friend WithEvents chkReDo As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents pnlPrice As System.Windows.Forms.Panel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboMaterial1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboKind As System.Windows.Forms.ComboBox
    Friend WithEvents txtZSH As System.Windows.Forms.TextBox
    Friend WithEvents txtZX As System.Windows.Forms.TextBox
    Friend WithEvents txtYX As System.Windows.Forms.TextBox
End Class
