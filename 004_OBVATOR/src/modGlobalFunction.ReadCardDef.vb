' Loads card print layouts from the PrintSetting table into the shared PKContent object PKC and,
' when every kind is requested, also into the shared list listCardKind. ReadCardDef builds one
' query for either all kinds or a single kind, which comes from its argument or from
' getCardFormat(0, ""). The query is ordered by Kind so that rows of one kind arrive together.
' Each row names one printable element in its Content column, and the matching branch copies that
' row's position, font size, existence flag, caption, font and bold setting into that element's
' members of PKC. During an ALL load, each change of Kind appends the finished PKC to listCardKind
' and starts a fresh one.
Imports DentalLibrary
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports ADODB
Imports System.Data.DataRow
Imports WarehouseMe
Imports System.Management
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlClient
Imports QueryInterface

Partial Module modGlobalFunction
'功能：读取卡片标准类型保存到个数
Public Function ReadCardDef(Optional ByVal strCardName As String = "", Optional ByVal strCardKind As String = "") As Boolean
    Dim strsql As String
    ' A new recordset is created on every call, and it is opened only after the query text is
    ' complete.
    Dim rstCard As New Recordset
    Dim i As Integer
    Dim strCaption As String

    ' PKC is replaced before anything else, so a caller sees an empty PKContent whenever the
    ' function returns False. That includes the early exit when no card format is available, and
    ' it means settings from a previous call never carry over into this one.
    PKC = New PKContent
    ' False is the result on every path that finds no rows. Only the RecordCount check further
    ' down turns it to True.
    ReadCardDef = False

    ' The loop reads these columns by index, so their order matters: 0 Kind, 1 Content (the
    ' element key), 2 x, 3 y, 4 FontSize, 5 IsWhole, 6 Cap, 7 Font, 8 Bold. Adding or reordering
    ' columns here shifts every Fields(n) reference below.
    strsql = "select Kind,Content,x,y,FontSize,IsWhole,Cap,Font,Bold from PrintSetting "
    ' Only the exact string "ALL" loads every kind. Any other strCardName, including the default
    ' empty string, restricts the query to one Kind.
    If strCardName <> "ALL" Then
        If strCardKind = "" Then
            ' With no explicit kind, the format name comes from getCardFormat(0, ""). An empty
            ' result ends the function with False before any query runs, so on this path the
            ' recordset is never opened or closed.
            If getCardFormat(0, "") = "" Then Exit Function
            ' getCardFormat is called a second time here to build the filter. Single quotes are
            ' doubled so the name stays a valid SQL string literal; for example, a kind named A'B
            ' is written as 'A''B'.
            strsql = strsql + " where Kind='" + Replace(getCardFormat(0, ""), "'", "''") + "'"
        Else
            ' An explicit strCardKind takes precedence over getCardFormat and is escaped the same
            ' way.
            strsql = strsql + " where Kind='" + Replace(strCardKind, "'", "''") + "'"
        End If

    End If
    ' Sorting by Kind keeps all rows of one kind next to each other, and the grouping loop depends
    ' on that. It starts a new PKContent only when Kind differs from the previous row, so an
    ' unsorted result would split one kind across several list entries.
    strsql = strsql + " order by Kind"

    ' The query runs on the shared connection cnnGlobal. Although the cursor is dynamic with
    ' optimistic locking, this function only reads from it and writes nothing back.
    rstCard.Open(strsql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

    ' When the query returns no rows, the function returns False, PKC stays empty and listCardKind
    ' is unchanged. The loop below walks exactly RecordCount rows using MoveNext, rather than
    ' testing for EOF.
    If rstCard.RecordCount > 0 Then
        ' The result becomes True as soon as any row exists, even if no row's Content matches a
        ' known element.
        ReadCardDef = True

        ' strCaption holds the Kind of the group currently being filled. An empty string means no
        ' group has started yet.
        strCaption = ""
        ' For example, with ALL and rows A/FNO, A/HName, B/FNO: row 0 starts group A and fills
        ' FNO, and row 1 stays in A and fills HName. Row 2 sees B, so it appends A's PKC, starts a
        ' new PKC and fills its FNO. After the loop, B is appended, giving two list entries and a
        ' True result.
        For i = 0 To rstCard.RecordCount - 1
            ' A new group starts on the first row or whenever Kind changes. An empty string also
            ' means "no group yet", so rows whose Kind is itself empty never close a group. Their
            ' settings end up in the PKContent of the kind that follows, which is then labelled
            ' with that kind.
            If strCaption = "" Or strCaption <> rstCard.Fields(0).Value Then
                ' In ALL mode, the previous kind's finished PKC is appended and a fresh PKContent
                ' is started, so each list entry holds one kind. In single-kind mode, the WHERE
                ' filter already limits rows to one Kind, so this branch never appends and PKC
                ' simply keeps being filled.
                If strCaption <> "" And strCardName = "ALL" Then
                    listCardKind.Add(PKC)
                    PKC = New PKContent
                End If
                strCaption = rstCard.Fields(0).Value
                ' strKind records which layout this PKContent describes. In ALL mode it is the
                ' only field that tells the list entries apart by name.
                PKC.strKind = strCaption
            End If
            ' Content selects which printable element the row configures, and each branch maps the
            ' row into that element's own members. A Content value with no matching branch is
            ' skipped silently. If a kind has two rows with the same Content, the later row
            ' overwrites the earlier one, in whatever order the database returns rows within a
            ' kind.
            If rstCard.Fields(1).Value = "FNO" Then
                ' x and y go to the element's X and Y members, FontSize to its Size member,
                ' IsWhole to its Exist member and Cap to its Content member. Every other branch
                ' repeats this same mapping with its own element prefix.
                PKC.intFNOX = rstCard.Fields(2).Value
                PKC.intFNOY = rstCard.Fields(3).Value
                PKC.decFNOSize = rstCard.Fields(4).Value
                PKC.IsFNOExist = rstCard.Fields(5).Value
                ' The Print flag is set to 1 for any element that has a row in this kind. Elements
                ' without a row keep whatever value a fresh PKContent starts with.
                PKC.IsFNOPrint = 1
                PKC.strFNOContent = rstCard.Fields(6).Value
                ' Font and Bold are the only columns checked for null: a null Font falls back to
                ' 宋体 and a null Bold falls back to False. The other columns (x, y, FontSize,
                ' IsWhole and Cap) are copied without a null check.
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strFNOFont = rstCard.Fields(7).Value Else PKC.strFNOFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnFNOBold = rstCard.Fields(8).Value Else PKC.blnFNOBold = False

            ElseIf rstCard.Fields(1).Value = "HName" Then
                ' HName, DName and PName each follow the FNO mapping exactly, but write to their
                ' own members, so they can be positioned independently on the same card.
                PKC.intHNameX = rstCard.Fields(2).Value
                PKC.intHNameY = rstCard.Fields(3).Value
                PKC.decHNameSize = rstCard.Fields(4).Value
                PKC.IsHNameExist = rstCard.Fields(5).Value
                PKC.IsHNamePrint = 1
                PKC.strHNameContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strHNameFont = rstCard.Fields(7).Value Else PKC.strHNameFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnHNameBold = rstCard.Fields(8).Value Else PKC.blnHNameBold = False

            ElseIf rstCard.Fields(1).Value = "DName" Then
                PKC.intDNameX = rstCard.Fields(2).Value
                PKC.intDNameY = rstCard.Fields(3).Value
                PKC.decDNameSize = rstCard.Fields(4).Value
                PKC.IsDNameExist = rstCard.Fields(5).Value
                PKC.IsDNamePrint = 1
                PKC.strDNameContent = rstCard.Fields(6).Value

                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strDNameFont = rstCard.Fields(7).Value Else PKC.strDNameFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnDNameBold = rstCard.Fields(8).Value Else PKC.blnDNameBold = False

            ElseIf rstCard.Fields(1).Value = "PName" Then
                PKC.intPNameX = rstCard.Fields(2).Value
                PKC.intPNameY = rstCard.Fields(3).Value
                PKC.decPNameSize = rstCard.Fields(4).Value
                PKC.IsPNameExist = rstCard.Fields(5).Value
                PKC.IsPNamePrint = 1
                PKC.strPNameContent = rstCard.Fields(6).Value

                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strPNameFont = rstCard.Fields(7).Value Else PKC.strPNameFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnPNameBold = rstCard.Fields(8).Value Else PKC.blnPNameBold = False

            ElseIf rstCard.Fields(1).Value = "ProKind" Then
                PKC.intProKindX = rstCard.Fields(2).Value
                PKC.intProKindY = rstCard.Fields(3).Value
                PKC.decProKindSize = rstCard.Fields(4).Value
                PKC.IsProKindExist = rstCard.Fields(5).Value
                PKC.IsProKindPrint = 1
                PKC.strProKindContent = rstCard.Fields(6).Value

                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strProKindFont = rstCard.Fields(7).Value Else PKC.strProKindFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnProKindBold = rstCard.Fields(8).Value Else PKC.blnProKindBold = False

            ElseIf rstCard.Fields(1).Value = "GetDate" Then
                ' Date elements are stored like text elements: Cap is kept in the Content member
                ' as it comes from the table, and no date parsing happens here.
                PKC.intGetDateX = rstCard.Fields(2).Value
                PKC.intGetDateY = rstCard.Fields(3).Value
                PKC.decGetDateSize = rstCard.Fields(4).Value
                PKC.IsGetDateExist = rstCard.Fields(5).Value
                PKC.IsGetDatePrint = 1
                PKC.strGetDateContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strGetDateFont = rstCard.Fields(7).Value Else PKC.strGetDateFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnGetDateBold = rstCard.Fields(8).Value Else PKC.blnGetDateBold = False

            ElseIf rstCard.Fields(1).Value = "SendDate" Then
                ' SendDate has its own set of members separate from GetDate, so the two dates can
                ' use different positions, fonts and captions.
                PKC.intSendDateX = rstCard.Fields(2).Value
                PKC.intSendDateY = rstCard.Fields(3).Value
                PKC.decSendDateSize = rstCard.Fields(4).Value
                PKC.IsSendDateExist = rstCard.Fields(5).Value
                PKC.IsSendDatePrint = 1
                PKC.strSendDateContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strSendDateFont = rstCard.Fields(7).Value Else PKC.strSendDateFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnSendDateBold = rstCard.Fields(8).Value Else PKC.blnSendDateBold = False

            ElseIf rstCard.Fields(1).Value = "ProPos" Then
                PKC.intProPosX = rstCard.Fields(2).Value
                PKC.intProPosY = rstCard.Fields(3).Value
                PKC.decProPosSize = rstCard.Fields(4).Value
                PKC.IsProPosExist = rstCard.Fields(5).Value
                PKC.IsProPosPrint = 1
                PKC.strProPosContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strProPosFont = rstCard.Fields(7).Value Else PKC.strProPosFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnProPosBold = rstCard.Fields(8).Value Else PKC.blnProPosBold = False

            ElseIf rstCard.Fields(1).Value = "Color" Then
                PKC.intColorX = rstCard.Fields(2).Value
                PKC.intColorY = rstCard.Fields(3).Value
                PKC.decColorSize = rstCard.Fields(4).Value
                PKC.IsColorExist = rstCard.Fields(5).Value
                PKC.IsColorPrint = 1
                PKC.strColorContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strColorFont = rstCard.Fields(7).Value Else PKC.strColorFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnColorBold = rstCard.Fields(8).Value Else PKC.blnColorBold = False

            ElseIf rstCard.Fields(1).Value = "Area" Then
                PKC.intAreaX = rstCard.Fields(2).Value
                PKC.intAreaY = rstCard.Fields(3).Value
                PKC.decAreaSize = rstCard.Fields(4).Value
                PKC.IsAreaExist = rstCard.Fields(5).Value
                PKC.IsAreaPrint = 1
                PKC.strAreaContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strAreaFont = rstCard.Fields(7).Value Else PKC.strAreaFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnAreaBold = rstCard.Fields(8).Value Else PKC.blnAreaBold = False

            ElseIf rstCard.Fields(1).Value = "SalesMan" Then
                PKC.intSalesManX = rstCard.Fields(2).Value
                PKC.intSalesManY = rstCard.Fields(3).Value
                PKC.decSalesManSize = rstCard.Fields(4).Value
                PKC.IsSalesManExist = rstCard.Fields(5).Value
                PKC.IsSalesManPrint = 1
                PKC.strSalesManContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strSalesManFont = rstCard.Fields(7).Value Else PKC.strSalesManFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnSalesManBold = rstCard.Fields(8).Value Else PKC.blnSalesManBold = False

            ElseIf rstCard.Fields(1).Value = "Material" Then
                PKC.intMaterialX = rstCard.Fields(2).Value
                PKC.intMaterialY = rstCard.Fields(3).Value
                PKC.decMaterialSize = rstCard.Fields(4).Value
                PKC.IsMaterialExist = rstCard.Fields(5).Value
                PKC.IsMaterialPrint = 1
                PKC.strMaterialContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strMaterialFont = rstCard.Fields(7).Value Else PKC.strMaterialFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnMaterialBold = rstCard.Fields(8).Value Else PKC.blnMaterialBold = False

            ElseIf rstCard.Fields(1).Value = "CardRemark" Then
                PKC.intCardRemarkX = rstCard.Fields(2).Value
                PKC.intCardRemarkY = rstCard.Fields(3).Value
                PKC.decCardRemarkSize = rstCard.Fields(4).Value
                PKC.IsCardRemarkExist = rstCard.Fields(5).Value
                PKC.IsCardRemarkPrint = 1
                PKC.strCardRemarkContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCardRemarkFont = rstCard.Fields(7).Value Else PKC.strCardRemarkFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCardRemarkBold = rstCard.Fields(8).Value Else PKC.blnCardRemarkBold = False

            ElseIf rstCard.Fields(1).Value = "Serial" Then
                PKC.intSerialX = rstCard.Fields(2).Value
                PKC.intSerialY = rstCard.Fields(3).Value
                PKC.decSerialSize = rstCard.Fields(4).Value
                PKC.IsSerialExist = rstCard.Fields(5).Value
                PKC.IsSerialPrint = 1
                PKC.strSerialContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strSerialFont = rstCard.Fields(7).Value Else PKC.strSerialFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnSerialBold = rstCard.Fields(8).Value Else PKC.blnSerialBold = False

            ElseIf rstCard.Fields(1).Value = "UserDef" Then
                PKC.intUserDefX = rstCard.Fields(2).Value
                PKC.intUserDefY = rstCard.Fields(3).Value
                PKC.decUserDefSize = rstCard.Fields(4).Value
                PKC.IsUserDefExist = rstCard.Fields(5).Value
                PKC.IsUserDefPrint = 1
                PKC.strUserDefContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strUserDefFont = rstCard.Fields(7).Value Else PKC.strUserDefFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnUserDefBold = rstCard.Fields(8).Value Else PKC.blnUserDefBold = False

            ElseIf rstCard.Fields(1).Value = "CardBar" Then
                PKC.intCardBarX = rstCard.Fields(2).Value
                PKC.intCardBarY = rstCard.Fields(3).Value
                PKC.decCardBarSize = rstCard.Fields(4).Value
                PKC.IsCardBarExist = rstCard.Fields(5).Value
                PKC.IsCardBarPrint = 1
                PKC.strCardBarContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCardBarFont = rstCard.Fields(7).Value Else PKC.strCardBarFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCardBarBold = rstCard.Fields(8).Value Else PKC.blnCardBarBold = False

            ElseIf rstCard.Fields(1).Value = "BoxNum" Then
                PKC.intBoxNumX = rstCard.Fields(2).Value
                PKC.intBoxNumY = rstCard.Fields(3).Value
                PKC.decBoxNumSize = rstCard.Fields(4).Value
                PKC.IsBoxNumExist = rstCard.Fields(5).Value
                PKC.IsBoxNumPrint = 1
                PKC.strBoxNumContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strBoxNumFont = rstCard.Fields(7).Value Else PKC.strBoxNumFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnBoxNumBold = rstCard.Fields(8).Value Else PKC.blnBoxNumBold = False

            ElseIf rstCard.Fields(1).Value = "CompanyName" Then
                ' The company elements (name, address, phone, fax) are independent rows in
                ' PrintSetting, and each is matched on its own exact Content key.
                PKC.intCompanyNameX = rstCard.Fields(2).Value
                PKC.intCompanyNameY = rstCard.Fields(3).Value
                PKC.decCompanyNameSize = rstCard.Fields(4).Value
                PKC.IsCompanyNameExist = rstCard.Fields(5).Value
                PKC.IsCompanyNamePrint = 1
                PKC.strCompanyNameContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCompanyNameFont = rstCard.Fields(7).Value Else PKC.strCompanyNameFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCompanyNameBold = rstCard.Fields(8).Value Else PKC.blnCompanyNameBold = False

            ElseIf rstCard.Fields(1).Value = "CompanyAddress" Then
                PKC.intCompanyAddressX = rstCard.Fields(2).Value
                PKC.intCompanyAddressY = rstCard.Fields(3).Value
                PKC.decCompanyAddressSize = rstCard.Fields(4).Value
                PKC.IsCompanyAddressExist = rstCard.Fields(5).Value
                PKC.IsCompanyAddressPrint = 1
                PKC.strCompanyAddressContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCompanyAddressFont = rstCard.Fields(7).Value Else PKC.strCompanyAddressFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCompanyAddressBold = rstCard.Fields(8).Value Else PKC.blnCompanyAddressBold = False

            ElseIf rstCard.Fields(1).Value = "CompanyPhone" Then
                ' The key CompanyPhone fills members spelled Companyphone. Matching is on the
                ' Content text, so changing this key in the table without changing the string here
                ' leaves these members at their fresh PKContent values.
                PKC.intCompanyphoneX = rstCard.Fields(2).Value
                PKC.intCompanyphoneY = rstCard.Fields(3).Value
                PKC.decCompanyphoneSize = rstCard.Fields(4).Value
                PKC.IsCompanyphoneExist = rstCard.Fields(5).Value
                PKC.IsCompanyphonePrint = 1
                PKC.strCompanyphoneContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCompanyphoneFont = rstCard.Fields(7).Value Else PKC.strCompanyphoneFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCompanyphoneBold = rstCard.Fields(8).Value Else PKC.blnCompanyphoneBold = False

            ElseIf rstCard.Fields(1).Value = "CompanyFax" Then
                PKC.intCompanyFaxX = rstCard.Fields(2).Value
                PKC.intCompanyFaxY = rstCard.Fields(3).Value
                PKC.decCompanyFaxSize = rstCard.Fields(4).Value
                PKC.IsCompanyFaxExist = rstCard.Fields(5).Value
                PKC.IsCompanyFaxPrint = 1
                PKC.strCompanyFaxContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCompanyFaxFont = rstCard.Fields(7).Value Else PKC.strCompanyFaxFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCompanyFaxBold = rstCard.Fields(8).Value Else PKC.blnCompanyFaxBold = False

            ElseIf rstCard.Fields(1).Value = "ProNormal" Then
                PKC.intProNormalX = rstCard.Fields(2).Value
                PKC.intProNormalY = rstCard.Fields(3).Value
                PKC.decProNormalSize = rstCard.Fields(4).Value
                PKC.IsProNormalExist = rstCard.Fields(5).Value
                PKC.IsProNormalPrint = 1
                PKC.strProNormalContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strProNormalFont = rstCard.Fields(7).Value Else PKC.strProNormalFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnProNormalBold = rstCard.Fields(8).Value Else PKC.blnProNormalBold = False

            ElseIf rstCard.Fields(1).Value = "MaterialInfo" Then
                PKC.intMaterialInfoX = rstCard.Fields(2).Value
                PKC.intMaterialInfoY = rstCard.Fields(3).Value
                PKC.decMaterialInfoSize = rstCard.Fields(4).Value
                PKC.IsMaterialInfoExist = rstCard.Fields(5).Value
                PKC.IsMaterialInfoPrint = 1
                PKC.strMaterialInfoContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strMaterialInfoFont = rstCard.Fields(7).Value Else PKC.strMaterialInfoFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnMaterialInfoBold = rstCard.Fields(8).Value Else PKC.blnMaterialInfoBold = False

            ElseIf rstCard.Fields(1).Value = "HospitalRemark" Then
                PKC.intHospitalRemarkX = rstCard.Fields(2).Value
                PKC.intHospitalRemarkY = rstCard.Fields(3).Value
                PKC.decHospitalRemarkSize = rstCard.Fields(4).Value
                PKC.IsHospitalRemarkExist = rstCard.Fields(5).Value
                PKC.IsHospitalRemarkPrint = 1
                PKC.strHospitalRemarkContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strHospitalRemarkFont = rstCard.Fields(7).Value Else PKC.strHospitalRemarkFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnHospitalRemarkBold = rstCard.Fields(8).Value Else PKC.blnHospitalRemarkBold = False

            ElseIf rstCard.Fields(1).Value = "CardSafeDate" Then
                PKC.intCardSafeDateX = rstCard.Fields(2).Value
                PKC.intCardSafeDateY = rstCard.Fields(3).Value
                PKC.decCardSafeDateSize = rstCard.Fields(4).Value
                PKC.IsCardSafeDateExist = rstCard.Fields(5).Value
                PKC.IsCardSafeDatePrint = 1
                PKC.strCardSafeDateContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCardSafeDateFont = rstCard.Fields(7).Value Else PKC.strCardSafeDateFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCardSafeDateBold = rstCard.Fields(8).Value Else PKC.blnCardSafeDateBold = False

            ElseIf rstCard.Fields(1).Value = "HospitalTel" Then
                PKC.intHospitalTelX = rstCard.Fields(2).Value
                PKC.intHospitalTelY = rstCard.Fields(3).Value
                PKC.decHospitalTelSize = rstCard.Fields(4).Value
                PKC.IsHospitalTelExist = rstCard.Fields(5).Value
                PKC.IsHospitalTelPrint = 1
                PKC.strHospitalTelContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strHospitalTelFont = rstCard.Fields(7).Value Else PKC.strHospitalTelFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnHospitalTelBold = rstCard.Fields(8).Value Else PKC.blnHospitalTelBold = False

            ElseIf rstCard.Fields(1).Value = "CapNo0" Then
                ' CapNo0, CapNo1 and CapNo2 are three independent elements, each with its own
                ' position, font and content, so a card can place all three separately.
                PKC.intCapNo0X = rstCard.Fields(2).Value
                PKC.intCapNo0Y = rstCard.Fields(3).Value
                PKC.decCapNo0Size = rstCard.Fields(4).Value
                PKC.IsCapNo0Exist = rstCard.Fields(5).Value
                PKC.IsCapNo0Print = 1
                PKC.strCapNo0Content = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCapNo0Font = rstCard.Fields(7).Value Else PKC.strCapNo0Font = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCapNo0Bold = rstCard.Fields(8).Value Else PKC.blnCapNo0Bold = False
            ElseIf rstCard.Fields(1).Value = "CapNo1" Then
                PKC.intCapNo1X = rstCard.Fields(2).Value
                PKC.intCapNo1Y = rstCard.Fields(3).Value
                PKC.decCapNo1Size = rstCard.Fields(4).Value
                PKC.IsCapNo1Exist = rstCard.Fields(5).Value
                PKC.IsCapNo1Print = 1
                PKC.strCapNo1Content = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCapNo1Font = rstCard.Fields(7).Value Else PKC.strCapNo1Font = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCapNo1Bold = rstCard.Fields(8).Value Else PKC.blnCapNo1Bold = False
            ElseIf rstCard.Fields(1).Value = "CapNo2" Then
                PKC.intCapNo2X = rstCard.Fields(2).Value
                PKC.intCapNo2Y = rstCard.Fields(3).Value
                PKC.decCapNo2Size = rstCard.Fields(4).Value
                PKC.IsCapNo2Exist = rstCard.Fields(5).Value
                PKC.IsCapNo2Print = 1
                PKC.strCapNo2Content = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCapNo2Font = rstCard.Fields(7).Value Else PKC.strCapNo2Font = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCapNo2Bold = rstCard.Fields(8).Value Else PKC.blnCapNo2Bold = False

            ElseIf rstCard.Fields(1).Value = "Website" Then
                ' Website follows the common mapping. Its Cap text is stored as given, with
                ' nothing added to or checked in the text.
                PKC.intWebsiteX = rstCard.Fields(2).Value
                PKC.intWebsiteY = rstCard.Fields(3).Value
                PKC.decWebsiteSize = rstCard.Fields(4).Value
                PKC.IsWebsiteExist = rstCard.Fields(5).Value
                PKC.IsWebsitePrint = 1
                PKC.strWebsiteContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strWebsiteFont = rstCard.Fields(7).Value Else PKC.strWebsiteFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnWebsiteBold = rstCard.Fields(8).Value Else PKC.blnWebsiteBold = False
            ElseIf rstCard.Fields(1).Value = "CapAD" Then
                PKC.intCapADX = rstCard.Fields(2).Value
                PKC.intCapADY = rstCard.Fields(3).Value
                PKC.decCapADSize = rstCard.Fields(4).Value
                PKC.IsCapADExist = rstCard.Fields(5).Value
                PKC.IsCapADPrint = 1
                PKC.strCapADContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCapADFont = rstCard.Fields(7).Value Else PKC.strCapADFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCapADBold = rstCard.Fields(8).Value Else PKC.blnCapADBold = False
            ElseIf rstCard.Fields(1).Value = "CustomNum" Then
                PKC.intCustomNumX = rstCard.Fields(2).Value
                PKC.intCustomNumY = rstCard.Fields(3).Value
                PKC.decCustomNumSize = rstCard.Fields(4).Value
                PKC.IsCustomNumExist = rstCard.Fields(5).Value
                PKC.IsCustomNumPrint = 1
                PKC.strCustomNumContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCustomNumFont = rstCard.Fields(7).Value Else PKC.strCustomNumFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCustomNumBold = rstCard.Fields(8).Value Else PKC.blnCustomNumBold = False
            ElseIf rstCard.Fields(1).Value = "ProRegNum" Then
                PKC.intProRegNumX = rstCard.Fields(2).Value
                PKC.intProRegNumY = rstCard.Fields(3).Value
                PKC.decProRegNumSize = rstCard.Fields(4).Value
                PKC.IsProRegNumExist = rstCard.Fields(5).Value
                PKC.IsProRegNumPrint = 1
                PKC.strProRegNumContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strProRegNumFont = rstCard.Fields(7).Value Else PKC.strProRegNumFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnProRegNumBold = rstCard.Fields(8).Value Else PKC.blnProRegNumBold = False
                '----------------20080603
            ElseIf rstCard.Fields(1).Value = "Annex" Then
                ' Annex, Num and CountID each require an exact Content match, so a key differing
                ' only in letter case or spacing falls through every branch and is ignored.
                PKC.intAnnexX = rstCard.Fields(2).Value
                PKC.intAnnexY = rstCard.Fields(3).Value
                PKC.decAnnexSize = rstCard.Fields(4).Value
                PKC.IsAnnexExist = rstCard.Fields(5).Value
                PKC.IsAnnexPrint = 1
                PKC.strAnnexContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strAnnexFont = rstCard.Fields(7).Value Else PKC.strAnnexFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnAnnexBold = rstCard.Fields(8).Value Else PKC.blnAnnexBold = False
            ElseIf rstCard.Fields(1).Value = "Num" Then
                PKC.intNumX = rstCard.Fields(2).Value
                PKC.intNumY = rstCard.Fields(3).Value
                PKC.decNumSize = rstCard.Fields(4).Value
                PKC.IsNumExist = rstCard.Fields(5).Value
                PKC.IsNumPrint = 1
                PKC.strNumContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strNumFont = rstCard.Fields(7).Value Else PKC.strNumFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnNumBold = rstCard.Fields(8).Value Else PKC.blnNumBold = False
            ElseIf rstCard.Fields(1).Value = "CountID" Then
                PKC.intCountIDX = rstCard.Fields(2).Value
                PKC.intCountIDY = rstCard.Fields(3).Value
                PKC.decCountIDSize = rstCard.Fields(4).Value
                PKC.IsCountIDExist = rstCard.Fields(5).Value
                PKC.IsCountIDPrint = 1
                PKC.strCountIDContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCountIDFont = rstCard.Fields(7).Value Else PKC.strCountIDFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCountIDBold = rstCard.Fields(8).Value Else PKC.blnCountIDBold = False
            ElseIf rstCard.Fields(1).Value = "CProKind" Then '卡片类别CProKind
                ' CProKind has members separate from ProKind, so a layout can carry both elements
                ' with different settings.
                PKC.intCProKindX = rstCard.Fields(2).Value
                PKC.intCProKindY = rstCard.Fields(3).Value
                PKC.decCProKindSize = rstCard.Fields(4).Value
                PKC.IsCProKindExist = rstCard.Fields(5).Value
                PKC.IsCProKindPrint = 1
                PKC.strCProKindContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCProKindFont = rstCard.Fields(7).Value Else PKC.strCProKindFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCProKindBold = rstCard.Fields(8).Value Else PKC.blnCProKindBold = False
                '--------------20080603-end
            ElseIf rstCard.Fields(1).Value = "MQuality" Then '材质
                ' MQuality is a separate element from Material and MaterialInfo, each filled only
                ' from its own Content key.
                PKC.intMQualityX = rstCard.Fields(2).Value
                PKC.intMQualityY = rstCard.Fields(3).Value
                PKC.decMQualitySize = rstCard.Fields(4).Value
                PKC.IsMQualityExist = rstCard.Fields(5).Value
                PKC.IsMQualityPrint = 1
                PKC.strMQualityContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strMQualityFont = rstCard.Fields(7).Value Else PKC.strMQualityFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnMQualityBold = rstCard.Fields(8).Value Else PKC.blnMQualityBold = False
                '---------------20080604
            ElseIf rstCard.Fields(1).Value = "CPayKind" Then '支付类别
                PKC.intCPayKindX = rstCard.Fields(2).Value
                PKC.intCPayKindY = rstCard.Fields(3).Value
                PKC.decCPayKindSize = rstCard.Fields(4).Value
                PKC.IsCPayKindExist = rstCard.Fields(5).Value
                PKC.IsCPayKindPrint = 1
                PKC.strCPayKindContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCPayKindFont = rstCard.Fields(7).Value Else PKC.strCPayKindFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCPayKindBold = rstCard.Fields(8).Value Else PKC.blnCPayKindBold = False
            ElseIf rstCard.Fields(1).Value = "FnoMaterial" Then '工号/开单号/内部号/材质
                ' FnoMaterial is its own element and does not touch the FNO or Material members,
                ' even though its content may combine those values.
                PKC.intFnoMaterialX = rstCard.Fields(2).Value
                PKC.intFnoMaterialY = rstCard.Fields(3).Value
                PKC.decFnoMaterialSize = rstCard.Fields(4).Value
                PKC.IsFnoMaterialExist = rstCard.Fields(5).Value
                PKC.IsFnoMaterialPrint = 1
                PKC.strFnoMaterialContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strFnoMaterialFont = rstCard.Fields(7).Value Else PKC.strFnoMaterialFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnFnoMaterialBold = rstCard.Fields(8).Value Else PKC.blnFnoMaterialBold = False
            ElseIf rstCard.Fields(1).Value = "CustomerNo" Then '客户号码
                ' CustomerNo is likewise kept apart from CustomNum; the two keys differ in their
                ' text and fill different members.
                PKC.intCustomerNoX = rstCard.Fields(2).Value
                PKC.intCustomerNoY = rstCard.Fields(3).Value
                PKC.decCustomerNoSize = rstCard.Fields(4).Value
                PKC.IsCustomerNoExist = rstCard.Fields(5).Value
                PKC.IsCustomerNoPrint = 1
                PKC.strCustomerNoContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strCustomerNoFont = rstCard.Fields(7).Value Else PKC.strCustomerNoFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnCustomerNoBold = rstCard.Fields(8).Value Else PKC.blnCustomerNoBold = False

#Region "名称: PassWord设置项 2009年09月11日"
                ' 目的
                '   在送缺查看设置、牙技订单、制作跟踪保存送缺单、制作跟踪保存接收单密码
                ' 方案：2009年09月11日
                '（1） PKContent定义
                '（2） PKContent再赋值
            ElseIf rstCard.Fields(1).Value = "PassWord" Then '密码
                ' The PassWord row is read with the same mapping as the print elements: its Cap
                ' text goes into strPassWordContent along with position, size, font and bold, and
                ' its Print flag is set to 1 like any other element.
                PKC.intPassWordX = rstCard.Fields(2).Value
                PKC.intPassWordY = rstCard.Fields(3).Value
                PKC.decPassWordSize = rstCard.Fields(4).Value
                PKC.IsPassWordExist = rstCard.Fields(5).Value
                PKC.IsPassWordPrint = 1
                PKC.strPassWordContent = rstCard.Fields(6).Value
                If (Not IsDBNull(rstCard.Fields(7).Value)) Then PKC.strPassWordFont = rstCard.Fields(7).Value Else PKC.strPassWordFont = "宋体"
                If (Not IsDBNull(rstCard.Fields(8).Value)) Then PKC.blnPassWordBold = rstCard.Fields(8).Value Else PKC.blnPassWordBold = False
#End Region
            End If
            ' MoveNext is the only way the loop advances. Because the loop bound is RecordCount,
            ' the number of rows read equals the count reported when the recordset was opened.
            rstCard.MoveNext()
        Next
        ' The loop appends a group only when the next kind begins, so the last kind is still
        ' sitting in PKC here and has to be appended explicitly in ALL mode.
        If strCardName = "ALL" Then
            ' listCardKind is only ever appended to and never cleared, so entries from earlier ALL
            ' calls stay in the list alongside the new ones.
            listCardKind.Add(PKC)
        End If

    End If
    ' Close runs whether or not rows were found. PKC keeps the loaded settings after the recordset
    ' is closed.
    rstCard.Close()

End Function

End Module
