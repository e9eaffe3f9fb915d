' Draws order cards onto a printed page for a PrintPage event, one card per order ID, stacking up
' to DefCard.intCardCount cards down the page at a fixed pitch. Order IDs are taken from the
' shared queue listCardTempID, which is seeded from listFID, loses its first entry after each
' card, and is refilled once it empties so the next print job starts from the beginning. For each
' card the format name is resolved and handed to ReadCardDef, getMItemInfo loads the order into
' MDetailC, and each field is drawn either at fixed default positions or at the positions, fonts
' and labels held in PKC. e.HasMorePages tells the printing framework whether to raise another
' page, and g_strDefCardName caches the last loaded format across cards and pages.
Option Strict Off
Option Explicit On
Imports System.Reflection
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing

Partial Module modGlobalFunction
    ''' <summary>
    ''' Meant to be called once per page, drawing on e.Graphics. blnHaveCardFormat selects the
    ''' built-in layout (False) or the PKC layout (True), and the code may switch it to True on its
    ''' own. intCardSite 0 picks the format from the order's tooth kinds; 1 forces "格式0", any other
    ''' non-zero value forces "格式1", and any non-zero value also draws the order's stamp image. A
    ''' non-empty strCardName forces that format when no site is given. strToothKind is only passed
    ''' on to getMItemInfo. listFID must not be Nothing when the queue needs seeding, or the Catch
    ''' block reports the exception.
    ''' </summary>
    Function PrintDefCardF(ByRef e As PrintPageEventArgs, Optional ByVal listFID As ArrayList = Nothing, Optional ByVal blnHaveCardFormat As Boolean = False, Optional ByVal strPrintRange As String = "one", Optional ByVal intCardSite As Integer = 0, Optional ByVal strToothKind As String = "", Optional ByVal strCardName As String = "")
        Dim Rs As DataTable
        Dim i As Integer
        Dim fontCardDefine As Font
        Dim fontCardBottom As Font
        Dim fontTextNormal As Font
        Dim fontWGDefine As Font
        Dim fontCardNormal As Font
        Dim gx As Graphics
        Dim iTemp As Integer
        Dim intFontSize As Integer
        Dim fontWei As FontStyle
        Dim intCardHeight As Integer
        Dim intCardTop As Integer
        Dim intCardLeft As Integer
        Dim intCardPlus As Integer
        Dim intIsMonth As Integer
        Dim listKind As ArrayList

        Dim blue As System.Drawing.Pen
        Dim red As System.Drawing.Pen
        Dim strFontKind As String
        Dim strFontBarCode As String
        Dim strInfo As String
        Dim strKind As String
        Dim strCurCardName As String
        Dim PrtCount As Integer
        Dim str1 As String
        Dim str2 As String
        Dim str3 As String
        Dim str4 As String
        Dim strTemp As String
        Dim strDX As String
        Dim intPrtX As Integer
        Dim intPrtY As Integer
        Dim listProName As ArrayList
        Dim strProName As String
        Dim SplitString(-1) As String
        Dim objRs As ADODB.Recordset
        Dim strSQL As String

        Try
            gx = e.Graphics
            ' Font family names for the built-in fonts. Only fontCardBottom and fontTextNormal
            ' feed the built-in layout below; the PKC layout builds its own fonts for each field.
            strFontKind = "宋体"
            strFontBarCode = "文鼎CS大黑"

            ' Both pens are black despite their names. The 1.0-wide "red" pen draws the
            ' tooth-position cross and the material table underline.
            blue = New Pen(Color.Black, 0.1)
            red = New Pen(Color.Black, 1.0)
            fontCardDefine = New Font(strFontKind, 20, FontStyle.Bold) '卡片三级标题字体
            fontCardBottom = New Font(strFontKind, 8, FontStyle.Bold) '卡片二级标题字体
            fontTextNormal = New Font(strFontKind, 7) '补充说明文字字体
            fontWGDefine = New Font(strFontBarCode, 8, FontStyle.Bold) '卡片一级标题字体
            fontCardNormal = New Font(strFontKind, 8, FontStyle.Bold)
            ' The DefCard spacing values are multiplied by 3.94 into page units and stored as
            ' Integer, so they are rounded. For example, intCardInterv 70 gives 275.8, stored as
            ' 276. Card n (counting from 0) then starts at intCardTop + n * intCardHeight.
            intCardHeight = 3.94 * DefCard.intCardInterv '单卡片高度
            intCardTop = 3.94 * DefCard.intCardTop '卡片上边距
            intCardLeft = 3.94 * DefCard.intCardLeft '卡片左边距
            str1 = ""
            strTemp = ""
            str2 = ""
            str3 = ""
            str4 = ""
            strKind = ""
            strInfo = ""
            ' These offsets place the tooth-position cross in the built-in layout. They are set
            ' again for every card because that path moves intPrtX.
            intPrtX = 130
            intPrtY = -66
            i = 0
            fontWei = FontStyle.Regular
            ' The queue is seeded only when it is empty. A page that follows a page with unprinted
            ' IDs left in the queue carries on from where that page stopped instead of starting
            ' over.
            If listCardTempID.Count = 0 Then
                listCardTempID.Clear()
                For i = 0 To listFID.Count - 1
                    listCardTempID.Add(listFID(i))
                Next
            End If

            listKind = New ArrayList
            Rs = New DataTable
            strCurCardName = ""
            intCardPlus = 0
            strDX = "YYYY-MM-DD"
            intIsMonth = 0
            ' The distinct Kind values in PrintSetting are the format names that exist. With no
            ' rows at all, nothing can be printed, so the function stops without setting
            ' HasMorePages, and the framework's default of no further pages applies.
            Rs = DataS("select Distinct Kind from PrintSetting order by Kind")
            If Rs.Rows.Count > 0 Then
                For PrtCount = 0 To Rs.Rows.Count - 1
                    listKind.Add(Rs.Rows(PrtCount).Item("Kind"))
                Next
            Else
                MsgBox("请先定义卡片格式！")
                Exit Function
            End If
            ' One pass per card slot on the page. Each pass prints the order at the head of the
            ' queue and offsets every y coordinate by PrtCount * intCardHeight.
            For PrtCount = 0 To DefCard.intCardCount - 1
                ' This guard fires only when the queue is already empty at the start of a slot,
                ' for example when listFID is empty. Normally the check after each card ends the
                ' job first. It refills the queue and ends the job.
                If listCardTempID.Count <= 0 Then
                    e.HasMorePages = False
                    listCardTempID.Clear()
                    For i = 0 To listFID.Count - 1
                        listCardTempID.Add(listFID(i))
                    Next
                    Exit Function
                End If
                '打印名称


                strCurCardName = getCardFormat(1, "")

                ' The format is chosen here. An explicit site always forces a fixed format.
                ' Otherwise, when getCardFormat(1, "") yields nothing, the format comes from the
                ' SystemSet CardPrintKind row whose Value2 matches a tooth kind of this order. If
                ' getCardFormat does yield a name, a non-empty strCardName overrides it.
                If strCurCardName = "" Or intCardSite <> 0 Then
                    If intCardSite = 0 Then
                        ' g_strDefCardName caches the format that was last loaded. ReadCardDef
                        ' runs only when this order maps to a different format, so a run of orders
                        ' that share a format loads the definition once. The lookup query runs a
                        ' second time to store the new name.
                        If Not g_strDefCardName = GetFirstRecord("select Value1 from SystemSet where Kind='CardPrintKind' and Value2 in (select ToothKind from MDetail where MID=" & listCardTempID(0) & ")", 0, 0) Then
                            g_strDefCardName = GetFirstRecord("select Value1 from SystemSet where Kind='CardPrintKind' and Value2 in (select ToothKind from MDetail where MID=" & listCardTempID(0) & ")", 0, 0)
                            ReadCardDef("", g_strDefCardName)
                        End If
                        strCurCardName = g_strDefCardName
                        ' A format found through the tooth-kind lookup switches this call to the
                        ' PKC layout for this card and every later card on the page, because the
                        ' ByVal flag stays True for the rest of the call.
                        If Not g_strDefCardName = "" Then blnHaveCardFormat = True

                    Else
                        ' Site 1 maps to "格式0"; any other non-zero site maps to "格式1". Both always
                        ' reload the definition and always use the PKC layout.
                        If intCardSite = 1 Then
                            g_strDefCardName = "格式0"
                        Else
                            g_strDefCardName = "格式1"
                        End If
                        Call ReadCardDef("", g_strDefCardName)
                        blnHaveCardFormat = True
                    End If
                Else
                    If Not strCardName = "" Then
                        strCurCardName = strCardName
                        Call ReadCardDef("", strCardName)
                    End If
                End If

                ' The resolved name must be one of the Kind values read from PrintSetting. An
                ' unknown name shows a message and ends the job without printing or removing the
                ' current order.
                If listKind.IndexOf(strCurCardName) < 0 Then
                    MsgBox("指定的卡片格式不存在，请重新指定！")
                    e.HasMorePages = False
                    Exit Function
                End If

                ' Once filled, strCardName stays set for the remaining cards on this page. The
                ' PrintCardPlus and LastYearFormat settings below are looked up by this name
                ' rather than by strCurCardName.
                If strCardName = "" Then
                    strCardName = getCardFormat(0, "")
                End If
                ' getMItemInfo fills MDetailC for the order at the head of the queue. Everything
                ' drawn below for this card reads from MDetailC.
                getMItemInfo(listCardTempID(0), intCardSite, strToothKind, strCardName)
                ' Both skips jump to the label that removes the order from the queue, so an order
                ' with no detail rows leaves its card slot blank instead of blocking the job.
                If IsNothing(MDetailC) Then GoTo PrintDefCardF_Next ' 如果没有明细，跳到下张卡片

                If MDetailC.listTKindP.Count = 0 Then GoTo PrintDefCardF_Next ' 大致知道出问题点，能判断的就先判断

                '打印盖号

                If Not intCardSite = 0 Then
                    ' Only when a site is forced is the order's image drawn, at its own pixel
                    ' size, at the top-left corner of its card.
                    If MDetailC.img Is Nothing = False Then
                        gx.DrawImage(MDetailC.img, New Rectangle(intCardLeft, intCardTop + PrtCount * intCardHeight, MDetailC.img.Width, MDetailC.img.Height))
                    End If
                End If

                '新需求
                Rs = DataS("select Isnull(Value1,0) Value1,Isnull(Value4,'') Value4 from SystemSet where Kind='PrintCardPlus'and Value2='" & Replace(strCardName, "'", "''") & "'")

                ' 换成if rs.rows.count > 0的形式，原来的方法没有判断rs.eof，如果没有读取到记忆，就容易出问题
                If Rs.Rows.Count > 0 Then
                    ' Value1 turns on the tooth-position cross and Value4 is the date pattern
                    ' passed to strCardTime. They are not reset per card, so when a format has no
                    ' PrintCardPlus row, the values from the previous card (or 0 and "YYYY-MM-DD"
                    ' on the first card) stay in force.
                    intCardPlus = Rs.Rows(0).Item("Value1")
                    strDX = Rs.Rows(0).Item("Value4")

                End If

                ' The result is used only by the shelf-life field. 1 prints MDetailC.strLastDay as
                ' a number of years; any other value prints today's date moved forward by that
                ' many years.
                intIsMonth = GetFirstRecord("Select Value1 from SystemSet Where Kind = 'LastYearFormat" & Replace(strCardName, "'", "''") & "'", 1, 0) '判断是摸年还是摸日期
                '打印编号

                str1 = "编号:" & MDetailC.strFactureNo
                If Not blnHaveCardFormat Then
                    ' In the built-in layout each text row is (5 + font height) tall, and the
                    ' number sits one row above the card top. If fontCardBottom.Height is 13, the
                    ' row pitch is 18, so card 0 with intCardTop 20 draws the number at y 2.
                    gx.DrawString(str1, fontCardBottom, Brushes.Black, intCardLeft, intCardTop + PrtCount * intCardHeight - (5 + fontCardBottom.Height) * 1)
                Else
                    ' This pattern repeats for every PKC field. IsXPrint = 1 draws the field.
                    ' IsXExist = 1 prefixes the value with the custom label, or with the built-in
                    ' Chinese label when the custom label is empty. Any other IsXExist value
                    ' prints the bare value.
                    If PKC.IsFNOPrint = 1 Then
                        If PKC.IsFNOExist = 1 Then
                            If Not PKC.strFNOContent = "" Then
                                str1 = PKC.strFNOContent & MDetailC.strFactureNo
                            Else
                                str1 = "编号:" & MDetailC.strFactureNo
                            End If
                        Else
                            str1 = MDetailC.strFactureNo
                        End If

                        ' Fields in the PKC layout use an absolute x and a y measured from the
                        ' card top. A Boolean True negates to 1, which casts to FontStyle.Bold,
                        ' and False gives Regular. For example, intFNOY 10 on card 2 with
                        ' intCardTop 20 and intCardHeight 276 draws at y 582.
                        gx.DrawString(str1, New Font(PKC.strFNOFont, Convert.ToSingle(PKC.decFNOSize), CType(-PKC.blnFNOBold, FontStyle)), Brushes.Black, PKC.intFNOX, intCardTop + PKC.intFNOY + PrtCount * intCardHeight)
                    End If
                End If
                '打印医院

                str1 = ""
                ' When the hospital name is empty, the built-in layout draws an empty string,
                ' which leaves that slot blank.
                If Not MDetailC.strHospitalName = "" Then
                    str1 = "医院:" & MDetailC.strHospitalName
                End If
                If Not blnHaveCardFormat Then

                    gx.DrawString(str1, fontCardBottom, Brushes.Black, intCardLeft, intCardTop + PrtCount * intCardHeight)
                Else
                    If PKC.IsHNamePrint = 1 Then
                        If PKC.IsHNameExist = 1 Then
                            If Not PKC.strHNameContent = "" Then
                                str1 = PKC.strHNameContent & MDetailC.strHospitalName
                            Else
                                str1 = "医院:" & MDetailC.strHospitalName
                            End If
                        Else
                            str1 = MDetailC.strHospitalName
                        End If

                        gx.DrawString(str1, New Font(PKC.strHNameFont, Convert.ToSingle(PKC.decHNameSize), CType(-PKC.blnHNameBold, FontStyle)), Brushes.Black, PKC.intHNameX, intCardTop + PKC.intHNameY + PrtCount * intCardHeight)
                    End If
                End If
                '打印医生

                str1 = ""
                If Not MDetailC.strDocName = "" Then
                    str1 = "医生:" & MDetailC.strDocName
                End If
                ' The doctor appears only in the PKC layout; the built-in layout leaves it out.
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsDNamePrint = 1 Then
                        If PKC.IsDNameExist = 1 Then
                            If Not PKC.strDNameContent = "" Then
                                str1 = PKC.strDNameContent & MDetailC.strDocName
                            Else
                                str1 = "医生:" & MDetailC.strDocName
                            End If
                        Else
                            str1 = MDetailC.strDocName
                        End If

                        gx.DrawString(str1, New Font(PKC.strDNameFont, Convert.ToSingle(PKC.decDNameSize), CType(-PKC.blnDNameBold, FontStyle)), Brushes.Black, PKC.intDNameX, intCardTop + PKC.intDNameY + PrtCount * intCardHeight)
                    End If
                End If
                '打印病人姓名（患者）

                str1 = ""
                If Not MDetailC.strPName = "" Then
                    str1 = "患者:" & MDetailC.strPName
                End If
                If Not blnHaveCardFormat Then
                    ' The patient, colour and received date share the first row below the card
                    ' top, at x offsets 0, 100 and 3 font heights + 100 from the left margin.
                    gx.DrawString(str1, fontCardBottom, Brushes.Black, intCardLeft, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 1)
                Else
                    If PKC.IsPNamePrint = 1 Then
                        If PKC.IsPNameExist = 1 Then
                            If Not PKC.strPNameContent = "" Then
                                str1 = PKC.strPNameContent & MDetailC.strPName
                            Else
                                str1 = "患者:" & MDetailC.strPName
                            End If
                        Else
                            str1 = MDetailC.strPName
                        End If

                        gx.DrawString(str1, New Font(PKC.strPNameFont, Convert.ToSingle(PKC.decPNameSize), CType(-PKC.blnPNameBold, FontStyle)), Brushes.Black, PKC.intPNameX, intCardTop + PKC.intPNameY + PrtCount * intCardHeight)
                    End If
                End If


                '打印颜色
                str1 = ""
                If Not MDetailC.strColor = "" Then
                    str1 = "颜色:" & MDetailC.strColor
                End If
                If Not blnHaveCardFormat Then
                    ' The fixed 100-unit offset can overlap a long patient name, because it does
                    ' not measure the text before it.
                    gx.DrawString(str1, fontCardBottom, Brushes.Black, intCardLeft + 100, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 1)
                Else
                    If PKC.IsColorPrint = 1 Then
                        If PKC.IsColorExist = 1 Then
                            If Not PKC.strColorContent = "" Then
                                str1 = PKC.strColorContent & MDetailC.strColor
                            Else
                                str1 = "颜色:" & MDetailC.strColor
                            End If
                        Else
                            str1 = MDetailC.strColor
                        End If

                        gx.DrawString(str1, New Font(PKC.strColorFont, Convert.ToSingle(PKC.decColorSize), CType(-PKC.blnColorBold, FontStyle)), Brushes.Black, PKC.intColorX, intCardTop + PKC.intColorY + PrtCount * intCardHeight)
                    End If
                End If

                '收模日期
                str1 = "收模日期:" & strCardTime(MDetailC.datGDate, strDX)

                If Not blnHaveCardFormat Then
                    ' The received date starts at the same x as the "牙位:" header drawn on the
                    ' card's top row.
                    gx.DrawString(str1, fontCardBottom, Brushes.Black, intCardLeft + fontCardBottom.Height * 3 + 100, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 1)
                Else
                    If PKC.IsGetDatePrint = 1 Then
                        If PKC.IsGetDateExist = 1 Then
                            If Not PKC.strGetDateContent = "" Then
                                str1 = PKC.strGetDateContent & strCardTime(MDetailC.datGDate, strDX)
                            Else
                                str1 = "收模日期:" & strCardTime(MDetailC.datGDate, strDX)
                            End If
                        Else
                            str1 = strCardTime(MDetailC.datGDate, strDX)
                        End If

                        gx.DrawString(str1, New Font(PKC.strGetDateFont, Convert.ToSingle(PKC.decGetDateSize), CType(-PKC.blnGetDateBold, FontStyle)), Brushes.Black, PKC.intGetDateX, intCardTop + PKC.intGetDateY + PrtCount * intCardHeight)
                    End If
                End If

                '出厂日期
                str1 = "出厂日期:" & strCardTime(MDetailC.datFDate, strDX)


                If Not blnHaveCardFormat Then
                    ' The shipment date drops one row below the received date, into the same
                    ' column.
                    gx.DrawString(str1, fontCardBottom, Brushes.Black, intCardLeft + fontCardBottom.Height * 3 + 100, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 2)
                Else
                    If PKC.IsSendDatePrint = 1 Then
                        If PKC.IsSendDateExist = 1 Then
                            If Not PKC.strSendDateContent = "" Then
                                str1 = PKC.strSendDateContent & strCardTime(MDetailC.datFDate, strDX)
                            Else
                                str1 = "出厂日期:" & strCardTime(MDetailC.datFDate, strDX)
                            End If
                        Else
                            str1 = strCardTime(MDetailC.datFDate, strDX)
                        End If

                        gx.DrawString(str1, New Font(PKC.strSendDateFont, Convert.ToSingle(PKC.decSendDateSize), CType(-PKC.blnSendDateBold, FontStyle)), Brushes.Black, PKC.intSendDateX, intCardTop + PKC.intSendDateY + PrtCount * intCardHeight)
                    End If
                End If


                ' The offsets are reset for each card, so the += 2 in the built-in path does not
                ' build up from card to card.
                intPrtX = 130
                intPrtY = -66

                '打印全部牙位
                If Not blnHaveCardFormat Then
                    ' The built-in tooth-position block sits in the right-hand column, under the
                    ' "牙位:" header.
                    gx.DrawString("牙位:", fontCardBottom, Brushes.Black, intCardLeft + fontCardBottom.Height * 3 + 100, intCardTop + PrtCount * intCardHeight)
                    If intCardPlus <> 0 Then
                        ' The cross divides the four quadrants. The horizontal line runs 100 units
                        ' wide at three rows plus 15 below the card top, shifted up 66. The
                        ' vertical line sits at the horizontal line's midpoint (+55), from 15
                        ' above to 5 below four rows, also shifted up 66. It is drawn only when
                        ' PrintCardPlus Value1 is non-zero.
                        gx.DrawLine(red, intCardLeft + fontCardBottom.Height * 3 + 5 + intPrtX, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 3 + 15 + intPrtY, intCardLeft + fontCardBottom.Height * 3 + 105 + intPrtX, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 3 + 15 + intPrtY)
                        gx.DrawLine(red, intCardLeft + fontCardBottom.Height * 3 + 55 + intPrtX, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 4 + 5 + 1 + intPrtY, intCardLeft + fontCardBottom.Height * 3 + 55 + intPrtX, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 4 - 15 + 1 + intPrtY)
                    End If

                    ' ResetPos is given the order ID and MDetailC.strAllTPos before ChrToPos turns
                    ' that string into the four quadrant strings plus the kind and info text drawn
                    ' around the cross.
                    Call ResetPos(listCardTempID(0), "", MDetailC.strAllTPos)
                    Call ChrToPos(MDetailC.strAllTPos, strTemp, str2, str3, str4, strKind, strInfo, "", "", "", "", 0)
                    intPrtX += 2
                    ' Each quadrant string moves left by 3 units per character, so longer strings
                    ' keep their right end near the cross. For example, a four-character
                    ' upper-left string starts 12 units left of where a blank one would. The upper
                    ' strings share one row; the lower strings sit one text height further down.
                    If Not strTemp = "" Then gx.DrawString(strTemp, New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, intCardLeft + fontCardBottom.Height * 3 + 30 - strTemp.Length * 3 + intPrtX, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 3 + 3 + intPrtY)

                    ' The kind and info texts are appended to the right-hand quadrants, but only
                    ' the quadrant's own length moves the start point.
                    If Not str2 & strKind = "" Then gx.DrawString(str2 & strKind, New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, intCardLeft + fontCardBottom.Height * 3 + 80 - str2.Length * 3 + intPrtX, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 3 + 3 + intPrtY)

                    If Not str3 & strInfo = "" Then gx.DrawString(str3 & strInfo, New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, intCardLeft + fontCardBottom.Height * 3 + 80 - str3.Length * 3 + intPrtX, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 3 + 5 + fontTextNormal.Height + intPrtY)
                    If Not str4 = "" Then gx.DrawString(str4, New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, intCardLeft + fontCardBottom.Height * 3 + 30 - str4.Length * 3 + intPrtX, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 3 + 5 + fontTextNormal.Height + intPrtY)
                Else
                    If PKC.IsProPosPrint = 1 Then

                        If PKC.IsProPosExist = 1 Then
                            If Not PKC.strProPosContent = "" Then

                                gx.DrawString(PKC.strProPosContent, New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, PKC.intProPosX, intCardTop + PKC.intProPosY + PrtCount * intCardHeight)
                            Else
                                gx.DrawString("牙位:", New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, PKC.intProPosX, intCardTop + PKC.intProPosY + PrtCount * intCardHeight)
                            End If
                        End If
                        ' In the PKC layout the cross is placed relative to the configured label
                        ' position. It sits 35 units right of the label, plus twice the amount by
                        ' which the label font is taller than fontCardBottom, so a larger label
                        ' font pushes the cross further right. The y anchor is 5 units above the
                        ' label.
                        intPrtX = PKC.intProPosX + 35 + (New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)).Height - fontCardBottom.Height) * 2
                        intPrtY = intCardTop + PKC.intProPosY - 5
                        If strCardName = "" Then strCardName = getCardFormat(0, "")
                        ' In this path the cross is skipped only when the PrintCardPlus Value1
                        ' lookup returns exactly "0". The quadrant text is still printed either
                        ' way.
                        If Not GetFirstRecord("select Value1 from SystemSet where Kind='PrintCardPlus'and Value2='" & Replace(strCardName, "'", "''") & "'", 1, 0) = "0" Then '不分类时不画分表
                            '打印分表
                            gx.DrawLine(red, 10 + intPrtX, PrtCount * intCardHeight + intPrtY + 10, 110 + intPrtX, PrtCount * intCardHeight + intPrtY + 10)
                            gx.DrawLine(red, 60 + intPrtX, PrtCount * intCardHeight + 20 + intPrtY, 60 + intPrtX, PrtCount * intCardHeight + intPrtY)
                        End If

                        Call ResetPos(listCardTempID(0), "", MDetailC.strAllTPos)
                        Call ChrToPos(MDetailC.strAllTPos, strTemp, str2, str3, str4, strKind, strInfo, "", "", "", "", 0)
                        intPrtX -= 4
                        ' The coordinates here already include intCardTop through intPrtY, so only
                        ' the card offset is added. The lower quadrants sit 2 units plus one text
                        ' height below the upper row.
                        If Not strTemp = "" Then gx.DrawString(strTemp, New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, fontCardBottom.Height * 3 - strTemp.Length * 3 + intPrtX, PrtCount * intCardHeight + intPrtY)

                        If Not str2 & strKind = "" Then gx.DrawString(str2 & strKind, New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, fontCardBottom.Height * 3 + 50 - str2.Length * 3 + intPrtX, PrtCount * intCardHeight + intPrtY)

                        If Not str3 & strInfo = "" Then gx.DrawString(str3 & strInfo, New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, fontCardBottom.Height * 3 + 50 - str3.Length * 3 + intPrtX, PrtCount * intCardHeight + 2 + fontTextNormal.Height + intPrtY)
                        If Not str4 = "" Then gx.DrawString(str4, New Font(PKC.strProPosFont, Convert.ToSingle(PKC.decProPosSize), CType(-PKC.blnProPosBold, FontStyle)), Brushes.Black, fontCardBottom.Height * 3 - str4.Length * 3 + intPrtX, PrtCount * intCardHeight + 2 + fontTextNormal.Height + intPrtY)
                    End If
                End If

                '打印产品名称
                strProName = ""
                ' The next loop builds a comma-joined list of distinct product names and counts
                ' the tooth positions over all of the order's product rows.
                listProName = New ArrayList
                intFontSize = 0
                ' strTemp is a String but is used as a running number. With Option Strict Off,
                ' adding an Integer to a String converts the string to a number and stores the sum
                ' back as text.
                strTemp = 0
                For iTemp = 0 To MDetailC.listTKindP.Count - 1
                    strKind = MDetailC.listTKindP(iTemp)
                    '打印其他名称
                    If DefCard.intPrintOtherName = 1 Then
                        ' When other names are switched on, each product is replaced by its
                        ' OtherName. A product that has none yields an empty string and is left
                        ' out of the joined list.
                        strKind = GetFirstRecord("select OtherName from Product where Name='" & Replace(strKind, "'", "''") & "' and OtherName<>''", 0, 0)
                    End If

                    ' Names that have already been added are skipped, so two rows with the same
                    ' product appear once in strProName and listProName.
                    If listProName.IndexOf(strKind) < 0 And Not strKind = "" Then
                        If strProName = "" Then
                            strProName = strKind
                        Else
                            strProName = strProName & "," & strKind
                        End If
                        listProName.Add(strKind)
                    End If

                    ' Each position list counts one per comma-separated entry. Lists "11,12,13"
                    ' and "21" give 3 + 1 = 4. An empty list still counts 1, because splitting ""
                    ' yields one empty element.
                    strTemp += MDetailC.listTPos(iTemp).ToString.Split(",").Length
                Next

                If Not blnHaveCardFormat Then
                    ' The rectangle wraps the product list at 320 units wide and shows at most
                    ' about two rows of text.
                    gx.DrawString("产品名称:" & strProName, fontCardBottom, Brushes.Black, New RectangleF(intCardLeft, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 2, 320, fontCardBottom.Height * 2 + 5))


                Else
                    If PKC.IsProKindPrint = 1 Then
                        If PKC.IsProKindExist = 1 Then
                            If Not PKC.strProKindContent = "" Then
                                gx.DrawString(PKC.strProKindContent, New Font(PKC.strProKindFont, Convert.ToSingle(PKC.decProKindSize), CType(-PKC.blnProKindBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX, intCardTop + PKC.intProKindY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))
                            Else
                                gx.DrawString("产品名称:", New Font(PKC.strProKindFont, Convert.ToSingle(PKC.decProKindSize), CType(-PKC.blnProKindBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX, intCardTop + PKC.intProKindY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))
                            End If
                            ' The value is offset only when a label was drawn: 4.6 label-font
                            ' heights to the right of the label start. intFontSize stays 0 when
                            ' there is no label, so the value then starts at the label position.
                            intFontSize = New Font(PKC.strProKindFont, Convert.ToSingle(PKC.decProKindSize), CType(-PKC.blnProKindBold, FontStyle)).Height * 4.6 '打印 如     产品名称:－－符号 英文试卡大小
                        End If
                        ' DefCard.intProCardPrint sets how products are drawn. 0 is the joined
                        ' list wrapped at 320 wide. 1 is one name per line. 2 is the joined list
                        ' wrapped at intProCardOneLine font heights wide and up to about five
                        ' rows. 3 is only the first distinct name.
                        If DefCard.intProCardPrint = 0 Then '横竖打印
                            gx.DrawString(strProName, New Font(PKC.strProKindFont, Convert.ToSingle(PKC.decProKindSize), CType(-PKC.blnProKindBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX + intFontSize, intCardTop + PKC.intProKindY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))
                        ElseIf DefCard.intProCardPrint = 1 Then
                            For iTemp = 0 To listProName.Count - 1 '横竖打印
                                ' Each name moves down one font height. Three names at font height
                                ' 12 fill y offsets 0, 12 and 24 below the field's y.
                                gx.DrawString(CStr(listProName(iTemp)), New Font(PKC.strProKindFont, Convert.ToSingle(PKC.decProKindSize), CType(-PKC.blnProKindBold, FontStyle)), Brushes.Black, PKC.intProKindX + intFontSize, intCardTop + PKC.intProKindY + PrtCount * intCardHeight + iTemp * New Font(PKC.strProKindFont, Convert.ToSingle(PKC.decProKindSize), CType(-PKC.blnProKindBold, FontStyle)).Height)
                            Next
                        ElseIf DefCard.intProCardPrint = 2 Then
                            gx.DrawString(strProName, New Font(PKC.strProKindFont, Convert.ToSingle(PKC.decProKindSize), CType(-PKC.blnProKindBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX + intFontSize, intCardTop + PKC.intProKindY + PrtCount * intCardHeight, DefCard.intProCardOneLine * New Font(PKC.strProKindFont, Convert.ToSingle(PKC.decProKindSize), CType(-PKC.blnProKindBold, FontStyle)).Height, fontCardBottom.Height * 5 + 5))
                        ElseIf DefCard.intProCardPrint = 3 Then
                            ' This mode needs at least one name in listProName. If every name was
                            ' blank, the index raises an exception and the Catch reports it.
                            gx.DrawString(CStr(listProName(0)), New Font(PKC.strProKindFont, Convert.ToSingle(PKC.decProKindSize), CType(-PKC.blnProKindBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intProKindX + intFontSize, intCardTop + PKC.intProKindY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))
                        End If
                    End If
                End If
                '义齿数量
                If Not blnHaveCardFormat Then
                    ' In the built-in layout the total tooth count goes four rows below the card
                    ' top.
                    gx.DrawString("义齿数量:" & strTemp, fontCardBottom, Brushes.Black, New RectangleF(intCardLeft, intCardTop + PrtCount * intCardHeight + (5 + fontCardBottom.Height) * 4, 320, fontCardBottom.Height * 2 + 5))
                Else
                    If PKC.IsCountIDPrint = 1 Then
                        If PKC.IsCountIDExist = 1 Then
                            If Not PKC.strCountIDContent = "" Then
                                gx.DrawString(PKC.strCountIDContent, New Font(PKC.strCountIDFont, Convert.ToSingle(PKC.decCountIDSize), CType(-PKC.blnCountIDBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX, intCardTop + PKC.intCountIDY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))
                            Else
                                gx.DrawString("义齿数量:", New Font(PKC.strCountIDFont, Convert.ToSingle(PKC.decCountIDSize), CType(-PKC.blnCountIDBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX, intCardTop + PKC.intCountIDY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))
                            End If
                            ' When this label is not drawn, intFontSize keeps the offset from the
                            ' product field, so the count is still shifted by the product label's
                            ' width.
                            intFontSize = New Font(PKC.strCountIDFont, Convert.ToSingle(PKC.decCountIDSize), CType(-PKC.blnCountIDBold, FontStyle)).Height * 4.6
                        End If
                        ' The count follows the same intProCardPrint mode as the product names:
                        ' the total in modes 0 and 2, per-line counts in mode 1, and only the
                        ' first row's count in mode 3.
                        If DefCard.intProCardPrint = 0 Then
                            gx.DrawString(strTemp, New Font(PKC.strCountIDFont, Convert.ToSingle(PKC.decCountIDSize), CType(-PKC.blnCountIDBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX + intFontSize, intCardTop + PKC.intCountIDY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))
                        ElseIf DefCard.intProCardPrint = 1 Then
                            For iTemp = 0 To listProName.Count - 1
                                ' Line i prints the number of positions in MDetailC.listTPos(i),
                                ' one line per entry in listProName, which keeps it level with
                                ' product line i.
                                gx.DrawString(CStr(MDetailC.listTPos(iTemp).ToString.Split(",").Length), New Font(PKC.strCountIDFont, Convert.ToSingle(PKC.decCountIDSize), CType(-PKC.blnCountIDBold, FontStyle)), Brushes.Black, PKC.intCountIDX + intFontSize, intCardTop + PKC.intCountIDY + PrtCount * intCardHeight + iTemp * New Font(PKC.strCountIDFont, Convert.ToSingle(PKC.decCountIDSize), CType(-PKC.blnCountIDBold, FontStyle)).Height)
                            Next
                        ElseIf DefCard.intProCardPrint = 2 Then
                            gx.DrawString(strTemp, New Font(PKC.strCountIDFont, Convert.ToSingle(PKC.decCountIDSize), CType(-PKC.blnCountIDBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX + intFontSize, intCardTop + PKC.intCountIDY + PrtCount * intCardHeight, DefCard.intProCardOneLine * New Font(PKC.strCountIDFont, Convert.ToSingle(PKC.decCountIDSize), CType(-PKC.blnCountIDBold, FontStyle)).Height, fontCardBottom.Height * 5 + 5))
                        ElseIf DefCard.intProCardPrint = 3 Then
                            gx.DrawString(CStr(MDetailC.listTPos(0).ToString.Split(",").Length), New Font(PKC.strCountIDFont, Convert.ToSingle(PKC.decCountIDSize), CType(-PKC.blnCountIDBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intCountIDX + intFontSize, intCardTop + PKC.intCountIDY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))
                        End If
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsAreaPrint = 1 Then
                        If PKC.IsAreaExist = 1 Then
                            If Not PKC.strAreaContent = "" Then
                                str1 = PKC.strAreaContent & MDetailC.strAreaName
                            Else
                                str1 = "地区:" & MDetailC.strAreaName
                            End If
                        Else
                            str1 = MDetailC.strAreaName
                        End If

                        gx.DrawString(str1, New Font(PKC.strAreaFont, Convert.ToSingle(PKC.decAreaSize), CType(-PKC.blnAreaBold, FontStyle)), Brushes.Black, PKC.intAreaX, intCardTop + PKC.intAreaY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then
                Else
                    If PKC.IsSalesManPrint = 1 Then
                        If PKC.IsSalesManExist = 1 Then
                            If Not PKC.strSalesManContent = "" Then
                                str1 = PKC.strSalesManContent & MDetailC.strSaleMan
                            Else
                                str1 = "业务员:" & MDetailC.strSaleMan
                            End If
                        Else
                            str1 = MDetailC.strSaleMan
                        End If

                        gx.DrawString(str1, New Font(PKC.strSalesManFont, Convert.ToSingle(PKC.decSalesManSize), CType(-PKC.blnSalesManBold, FontStyle)), Brushes.Black, PKC.intSalesManX, intCardTop + PKC.intSalesManY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsMaterialPrint = 1 Then
                        If PKC.IsMaterialExist = 1 Then
                            If Not PKC.strMaterialContent = "" Then
                                str1 = PKC.strMaterialContent & MDetailC.strMaterial
                            Else
                                str1 = "主体材料:" & MDetailC.strMaterial
                            End If
                        Else
                            str1 = MDetailC.strMaterial
                        End If

                        gx.DrawString(str1, New Font(PKC.strMaterialFont, Convert.ToSingle(PKC.decMaterialSize), CType(-PKC.blnMaterialBold, FontStyle)), Brushes.Black, PKC.intMaterialX, intCardTop + PKC.intMaterialY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCardRemarkPrint = 1 Then
                        If PKC.IsCardRemarkExist = 1 Then
                            If Not PKC.strCardRemarkContent = "" Then
                                str1 = PKC.strCardRemarkContent & MDetailC.strRemark
                            Else
                                str1 = "备注:" & MDetailC.strRemark
                            End If
                        Else
                            str1 = MDetailC.strRemark
                        End If

                        gx.DrawString(str1, New Font(PKC.strCardRemarkFont, Convert.ToSingle(PKC.decCardRemarkSize), CType(-PKC.blnCardRemarkBold, FontStyle)), Brushes.Black, PKC.intCardRemarkX, intCardTop + PKC.intCardRemarkY + PrtCount * intCardHeight)
                    End If
                End If

                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsSerialPrint = 1 Then
                        If PKC.IsSerialExist = 1 Then
                            If Not PKC.strSerialContent = "" Then
                                ' The serial field prints the order ID taken from the head of the
                                ' queue.
                                str1 = PKC.strSerialContent & listCardTempID(0)
                            Else
                                str1 = "NO:" & listCardTempID(0)
                            End If
                        Else
                            str1 = listCardTempID(0)
                        End If

                        gx.DrawString(str1, New Font(PKC.strSerialFont, Convert.ToSingle(PKC.decSerialSize), CType(-PKC.blnSerialBold, FontStyle)), Brushes.Black, PKC.intSerialX, intCardTop + PKC.intSerialY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else

                    If PKC.IsUserDefPrint = 1 Then
                        ' The user-defined text is drawn exactly as configured and wraps in a
                        ' 320-wide box; it has no label and no data value.
                        gx.DrawString(PKC.strUserDefContent, New Font(PKC.strUserDefFont, Convert.ToSingle(PKC.decUserDefSize), CType(-PKC.blnUserDefBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intUserDefX, intCardTop + PKC.intUserDefY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))

                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCardBarPrint = 1 Then

                        ' The barcode image is built from the order number and drawn at its own
                        ' size at the configured position.
                        e.Graphics.DrawImage(Code128Contents.MakeBarcodeImage(MDetailC.strFactureNo, 1, True, 20), PKC.intCardBarX, intCardTop + PKC.intCardBarY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsBoxNumPrint = 1 Then
                        If PKC.IsBoxNumExist = 1 Then
                            If Not PKC.strBoxNumContent = "" Then
                                str1 = PKC.strBoxNumContent & MDetailC.strBoxNum
                            Else
                                str1 = "盒号:" & MDetailC.strBoxNum
                            End If
                        Else
                            str1 = MDetailC.strBoxNum
                        End If

                        gx.DrawString(str1, New Font(PKC.strBoxNumFont, Convert.ToSingle(PKC.decBoxNumSize), CType(-PKC.blnBoxNumBold, FontStyle)), Brushes.Black, PKC.intBoxNumX, intCardTop + PKC.intBoxNumY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCompanyNamePrint = 1 Then
                        If PKC.IsCompanyNameExist = 1 Then

                            ' Both branches print g_strCaption unchanged, so IsCompanyNameExist
                            ' has no effect on this field.
                            str1 = g_strCaption
                        Else
                            str1 = (g_strCaption)
                        End If

                        gx.DrawString(str1, New Font(PKC.strCompanyNameFont, Convert.ToSingle(PKC.decCompanyNameSize), CType(-PKC.blnCompanyNameBold, FontStyle)), Brushes.Black, PKC.intCompanyNameX, intCardTop + PKC.intCompanyNameY + PrtCount * intCardHeight)

                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCompanyAddressPrint = 1 Then
                        If PKC.IsCompanyAddressExist = 1 Then
                            If Not PKC.strCompanyAddressContent = "" Then
                                str1 = PKC.strCompanyAddressContent & g_strAddress
                            Else
                                str1 = "生产地址:" & g_strAddress
                            End If
                        Else
                            str1 = g_strAddress
                        End If

                        gx.DrawString(str1, New Font(PKC.strCompanyAddressFont, Convert.ToSingle(PKC.decCompanyAddressSize), CType(-PKC.blnCompanyAddressBold, FontStyle)), Brushes.Black, PKC.intCompanyAddressX, intCardTop + PKC.intCompanyAddressY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCompanyphonePrint = 1 Then
                        If PKC.IsCompanyphoneExist = 1 Then
                            If Not PKC.strCompanyphoneContent = "" Then
                                str1 = PKC.strCompanyphoneContent & g_strCompanyPhone
                            Else
                                str1 = "电话:" & g_strCompanyPhone
                            End If
                        Else
                            str1 = g_strCompanyPhone
                        End If

                        gx.DrawString(str1, New Font(PKC.strCompanyphoneFont, Convert.ToSingle(PKC.decCompanyphoneSize), CType(-PKC.blnCompanyphoneBold, FontStyle)), Brushes.Black, PKC.intCompanyphoneX, intCardTop + PKC.intCompanyphoneY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCompanyFaxPrint = 1 Then
                        If PKC.IsCompanyFaxExist = 1 Then
                            If Not PKC.strCompanyFaxContent = "" Then
                                str1 = PKC.strCompanyFaxContent & g_strCompanyFax
                            Else
                                str1 = "传真:" & g_strCompanyFax
                            End If
                        Else
                            str1 = g_strCompanyFax
                        End If

                        gx.DrawString(str1, New Font(PKC.strCompanyFaxFont, Convert.ToSingle(PKC.decCompanyFaxSize), CType(-PKC.blnCompanyFaxBold, FontStyle)), Brushes.Black, PKC.intCompanyFaxX, intCardTop + PKC.intCompanyFaxY + PrtCount * intCardHeight)

                    End If
                End If
                '新增打印项目
                '产品标准
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsProNormalPrint = 1 Then
                        ' The product standard text comes from MDetailC.strMDRemark. Mode 1 prints
                        ' each comma-separated part on its own line. Only modes 0 and 1 draw the
                        ' value here.
                        strProName = MDetailC.strMDRemark
                        SplitString = strProName.Split(",")

                        If PKC.IsProNormalExist = 1 Then
                            If Not PKC.strProNormalContent = "" Then

                                gx.DrawString(PKC.strProNormalContent, New Font(PKC.strProNormalFont, Convert.ToSingle(PKC.decProNormalSize), CType(-PKC.blnProNormalBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intProNormalX, intCardTop + PKC.intProNormalY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))


                            Else
                                gx.DrawString("产品标准:", New Font(PKC.strProNormalFont, Convert.ToSingle(PKC.decProNormalSize), CType(-PKC.blnProNormalBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intProNormalX, intCardTop + PKC.intProNormalY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))

                            End If
                            intFontSize = New Font(PKC.strProNormalFont, Convert.ToSingle(PKC.decProNormalSize), CType(-PKC.blnProNormalBold, FontStyle)).Height * 4.6 '打印 如     产品标准:－－符号 英文试卡大小
                        End If
                        If DefCard.intProCardPrint = 0 Then
                            gx.DrawString(strProName, New Font(PKC.strProNormalFont, Convert.ToSingle(PKC.decProNormalSize), CType(-PKC.blnProNormalBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intProNormalX + intFontSize, intCardTop + PKC.intProNormalY + PrtCount * intCardHeight, 320, fontCardBottom.Height * 2 + 5))
                        ElseIf DefCard.intProCardPrint = 1 Then

                            For iTemp = 0 To SplitString.Length - 1
                                gx.DrawString(SplitString(iTemp), New Font(PKC.strProNormalFont, Convert.ToSingle(PKC.decProNormalSize), CType(-PKC.blnProNormalBold, FontStyle)), Brushes.Black, PKC.intProNormalX + intFontSize, intCardTop + PKC.intProNormalY + PrtCount * intCardHeight + iTemp * New Font(PKC.strProNormalFont, Convert.ToSingle(PKC.decProNormalSize), CType(-PKC.blnProNormalBold, FontStyle)).Height)
                            Next
                        End If
                    End If
                End If
                '材料信息
                str1 = ""

                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsMaterialInfoPrint = 1 Then
                        ' fontSpace adds 0.6 of the font size below the header row when the header
                        ' is drawn, and stays 0 when it is not.
                        Dim fontSpace As Double = 0
                        objRs = New ADODB.Recordset

                        ' Every CertificateMaterial row for the order becomes one table row, with
                        ' material, supplier and batch columns 100 units apart.
                        strSQL = "select Material,Provider,CNum1 from CertificateMaterial where MID=" & listCardTempID(0)
                        objRs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                        If objRs.RecordCount > 0 Then
                            If PKC.IsMaterialInfoExist = 1 Then
                                gx.DrawString("材料名称", New Font(PKC.strMaterialInfoFont, Convert.ToSingle(PKC.decMaterialInfoSize), CType(-PKC.blnMaterialInfoBold, FontStyle)), Brushes.Black, PKC.intMaterialInfoX, intCardTop + PKC.intMaterialInfoY + PrtCount * intCardHeight)
                                gx.DrawString("生产厂家", New Font(PKC.strMaterialInfoFont, Convert.ToSingle(PKC.decMaterialInfoSize), CType(-PKC.blnMaterialInfoBold, FontStyle)), Brushes.Black, PKC.intMaterialInfoX + 100, intCardTop + PKC.intMaterialInfoY + PrtCount * intCardHeight)
                                gx.DrawString("批号", New Font(PKC.strMaterialInfoFont, Convert.ToSingle(PKC.decMaterialInfoSize), CType(-PKC.blnMaterialInfoBold, FontStyle)), Brushes.Black, PKC.intMaterialInfoX + 200, intCardTop + PKC.intMaterialInfoY + PrtCount * intCardHeight)
                                ' The underline sits the font size plus 3 units below the header
                                ' and spans the three columns (300 units).
                                gx.DrawLine(red, PKC.intMaterialInfoX, intCardTop + PKC.intMaterialInfoY + PrtCount * intCardHeight + PKC.decMaterialInfoSize + 3, PKC.intMaterialInfoX + 300, intCardTop + PKC.intMaterialInfoY + PrtCount * intCardHeight + PKC.decMaterialInfoSize + 3)
                                fontSpace = 0.6
                            End If
                            For iTemp = 0 To objRs.RecordCount - 1

                                If Not IsDBNull(objRs.Fields(0).Value) Then
                                    str1 = objRs.Fields(0).Value
                                Else
                                    str1 = ""
                                End If
                                ' Row i is placed at (i + 1) * (size + 5) + size * fontSpace below
                                ' the field's y. With size 9 and a header, row 0 is at 14 + 5.4 =
                                ' 19.4 and row 1 at 33.4. Each cell wraps in a box 100 wide and
                                ' one row high. A DBNull value prints as an empty cell.
                                gx.DrawString(str1, New Font(PKC.strMaterialInfoFont, Convert.ToSingle(PKC.decMaterialInfoSize), CType(-PKC.blnMaterialInfoBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intMaterialInfoX, intCardTop + PKC.intMaterialInfoY + PrtCount * intCardHeight + (iTemp + 1) * (PKC.decMaterialInfoSize + 5) + PKC.decMaterialInfoSize * fontSpace, 100, PKC.decMaterialInfoSize + 5))
                                If Not IsDBNull(objRs.Fields(1).Value) Then
                                    str1 = objRs.Fields(1).Value
                                Else
                                    str1 = ""
                                End If
                                gx.DrawString(str1, New Font(PKC.strMaterialInfoFont, Convert.ToSingle(PKC.decMaterialInfoSize), CType(-PKC.blnMaterialInfoBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intMaterialInfoX + 100, intCardTop + PKC.intMaterialInfoY + PrtCount * intCardHeight + (iTemp + 1) * (PKC.decMaterialInfoSize + 5) + PKC.decMaterialInfoSize * fontSpace, 100, PKC.decMaterialInfoSize + 5))
                                If Not IsDBNull(objRs.Fields(2).Value) Then
                                    str1 = objRs.Fields(2).Value
                                Else
                                    str1 = ""
                                End If
                                gx.DrawString(str1, New Font(PKC.strMaterialInfoFont, Convert.ToSingle(PKC.decMaterialInfoSize), CType(-PKC.blnMaterialInfoBold, FontStyle)), Brushes.Black, New RectangleF(PKC.intMaterialInfoX + 200, intCardTop + PKC.intMaterialInfoY + PrtCount * intCardHeight + (iTemp + 1) * (PKC.decMaterialInfoSize + 5) + PKC.decMaterialInfoSize * fontSpace, 100, PKC.decMaterialInfoSize + 5))
                                objRs.MoveNext()
                            Next
                        End If
                        ' The recordset is closed on every pass through this block, including when
                        ' it returned no rows.
                        objRs.Close()
                    End If
                End If

                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsHospitalRemarkPrint = 1 Then

                        ' The remark comes from the Hospital row whose Name matches the order's
                        ' HName in Mechanic.
                        str1 = GetFirstRecord("select Distinct Remark from Hospital  where Name in (select HName from Mechanic where ID=" & listCardTempID(0) & ")", 0, 0)

                        gx.DrawString(str1, New Font(PKC.strHospitalRemarkFont, Convert.ToSingle(PKC.decHospitalRemarkSize), CType(-PKC.blnHospitalRemarkBold, FontStyle)), Brushes.Black, PKC.intHospitalRemarkX, intCardTop + PKC.intHospitalRemarkY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCardSafeDatePrint = 1 Then

                        ' For example, strLastDay "3" prints "3 年" when intIsMonth is 1. Otherwise
                        ' it prints today's date plus three years in the strDX pattern.
                        If intIsMonth = 1 Then
                            str1 = MDetailC.strLastDay & " 年"
                        Else
                            ' CDec then CInt rounds a fractional value to the nearest even whole
                            ' year, so "2.5" adds 2 years. Text that is not a number throws, and
                            ' the Catch reports it.
                            str1 = strCardTime(Now.AddYears(CInt(CDec(MDetailC.strLastDay))), strDX)
                        End If
                        If PKC.IsCardSafeDateExist = 1 Then
                            If Not PKC.strCardSafeDateContent = "" Then
                                ' This field joins its custom label to the value with a full-width
                                ' colon. Most other fields expect the colon to be part of the
                                ' label itself.
                                str1 = PKC.strCardSafeDateContent & "：" & str1
                            Else
                                str1 = "保质期：" & str1
                            End If
                        Else
                            str1 = str1
                        End If
                        gx.DrawString(str1, New Font(PKC.strCardSafeDateFont, Convert.ToSingle(PKC.decCardSafeDateSize), CType(-PKC.blnCardSafeDateBold, FontStyle)), Brushes.Black, PKC.intCardSafeDateX, intCardTop + PKC.intCardSafeDateY + PrtCount * intCardHeight)
                    End If

                End If
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsHospitalTelPrint = 1 Then

                        If PKC.IsHospitalTelExist = 1 Then
                            If Not PKC.strHospitalTelContent = "" Then
                                str1 = PKC.strHospitalTelContent
                            Else
                                str1 = "医院电话:"
                            End If
                        Else
                            str1 = ""
                        End If
                        ' The hospital phone is always appended from the database; the branches
                        ' above only choose the label, and a label-less setting gives just the
                        ' number.
                        str1 = str1 & GetFirstRecord("select Distinct Tel from Hospital  where Name in (select HName from Mechanic where ID=" & listCardTempID(0) & ")", 0, 0)
                        gx.DrawString(str1, New Font(PKC.strHospitalTelFont, Convert.ToSingle(PKC.decHospitalTelSize), CType(-PKC.blnHospitalTelBold, FontStyle)), Brushes.Black, PKC.intHospitalTelX, intCardTop + PKC.intHospitalTelY + PrtCount * intCardHeight)
                    End If

                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCapNo0Print = 1 Then
                        If PKC.IsCapNo0Exist = 1 Then
                            If Not PKC.strCapNo0Content = "" Then
                                str1 = PKC.strCapNo0Content & g_strCapNo0
                            Else
                                str1 = "工商注册号:" & g_strCapNo0
                            End If
                        Else
                            str1 = g_strCapNo0
                        End If

                        gx.DrawString(str1, New Font(PKC.strCapNo0Font, Convert.ToSingle(PKC.decCapNo0Size), CType(-PKC.blnCapNo0Bold, FontStyle)), Brushes.Black, PKC.intCapNo0X, intCardTop + PKC.intCapNo0Y + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCapNo1Print = 1 Then
                        If PKC.IsCapNo1Exist = 1 Then
                            If Not PKC.strCapNo1Content = "" Then
                                str1 = PKC.strCapNo1Content & g_strCapNo1
                            Else
                                str1 = "生产许可证号:" & g_strCapNo1
                            End If
                        Else
                            str1 = g_strCapNo1
                        End If

                        gx.DrawString(str1, New Font(PKC.strCapNo1Font, Convert.ToSingle(PKC.decCapNo1Size), CType(-PKC.blnCapNo1Bold, FontStyle)), Brushes.Black, PKC.intCapNo1X, intCardTop + PKC.intCapNo1Y + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCapNo2Print = 1 Then
                        If PKC.IsCapNo2Exist = 1 Then
                            If Not PKC.strCapNo2Content = "" Then
                                str1 = PKC.strCapNo2Content & g_strCapNo2
                            Else
                                str1 = "医疗器械许可号:" & g_strCapNo2
                            End If
                        Else
                            str1 = g_strCapNo2
                        End If

                        gx.DrawString(str1, New Font(PKC.strCapNo2Font, Convert.ToSingle(PKC.decCapNo2Size), CType(-PKC.blnCapNo2Bold, FontStyle)), Brushes.Black, PKC.intCapNo2X, intCardTop + PKC.intCapNo2Y + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else

                    If PKC.IsWebsitePrint = 1 Then
                        If PKC.IsWebsiteExist = 1 Then
                            ' When IsWebsiteExist is not 1, the first three characters of g_strAD
                            ' are dropped, so a 10-character value prints its last 7. A value
                            ' shorter than three characters throws, and the Catch reports it.
                            str1 = g_strAD
                        Else
                            str1 = g_strAD.Substring(3, g_strAD.Length - 3)
                        End If

                        gx.DrawString(str1, New Font(PKC.strWebsiteFont, Convert.ToSingle(PKC.decWebsiteSize), CType(-PKC.blnWebsiteBold, FontStyle)), Brushes.Black, PKC.intWebsiteX, intCardTop + PKC.intWebsiteY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCapADPrint = 1 Then
                        If PKC.IsCapADExist = 1 Then
                            If Not PKC.strCapADContent = "" Then
                                str1 = PKC.strCapADContent & g_strFAD
                            Else
                                str1 = "宣传口号:" & g_strFAD
                            End If
                        Else
                            str1 = g_strFAD
                        End If

                        gx.DrawString(str1, New Font(PKC.strCapADFont, Convert.ToSingle(PKC.decCapADSize), CType(-PKC.blnCapADBold, FontStyle)), Brushes.Black, PKC.intCapADX, intCardTop + PKC.intCapADY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""

                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCustomNumPrint = 1 Then
                        If PKC.IsCustomNumExist = 1 Then
                            If Not PKC.strCustomNumContent = "" Then
                                str1 = PKC.strCustomNumContent & MDetailC.strCustomNum
                            Else
                                str1 = "客户单号:" & MDetailC.strCustomNum
                            End If
                        Else
                            str1 = MDetailC.strCustomNum
                        End If

                        gx.DrawString(str1, New Font(PKC.strCustomNumFont, Convert.ToSingle(PKC.decCustomNumSize), CType(-PKC.blnCustomNumBold, FontStyle)), Brushes.Black, PKC.intCustomNumX, intCardTop + PKC.intCustomNumY + PrtCount * intCardHeight)

                    End If
                End If


                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsProRegNumPrint = 1 Then  '产品注册证号：

                        ' Every product registration number for the order's tooth kinds is read
                        ' with one lookup.
                        strProName = GetFirstRecord("select Distinct ProRegNum from Product  where Name in (select ToothKind from MDetail where MID=" & listCardTempID(0) & ")", 0, 1)

                        If PKC.IsProRegNumExist = 1 Then
                            If Not PKC.strProRegNumContent = "" Then
                                strProName = PKC.strProRegNumContent & strProName
                            Else
                                strProName = "产品注册证号：" & strProName
                            End If
                        End If

                        gx.DrawString(strProName, New Font(PKC.strProRegNumFont, Convert.ToSingle(PKC.decProRegNumSize), CType(-PKC.blnProRegNumBold, FontStyle)), Brushes.Black, PKC.intProRegNumX, intCardTop + PKC.intProRegNumY + PrtCount * intCardHeight + iTemp * New Font(PKC.strProRegNumFont, Convert.ToSingle(PKC.decProRegNumSize), CType(-PKC.blnProRegNumBold, FontStyle)).Height)
                    End If

                End If

                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsAnnexPrint = 1 Then
                        If PKC.IsAnnexExist = 1 Then
                            If Not PKC.strAnnexContent = "" Then
                                str1 = PKC.strAnnexContent & MDetailC.strAnnex
                            Else
                                str1 = "随单附件:" & MDetailC.strAnnex
                            End If
                        Else
                            str1 = MDetailC.strAnnex
                        End If

                        gx.DrawString(str1, New Font(PKC.strAnnexFont, Convert.ToSingle(PKC.decAnnexSize), CType(-PKC.blnAnnexBold, FontStyle)), Brushes.Black, PKC.intAnnexX, intCardTop + PKC.intAnnexY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsNumPrint = 1 Then
                        If PKC.IsNumExist = 1 Then
                            If Not PKC.strNumContent = "" Then
                                ' The inspector field prints the employee name whose othername
                                ' equals the logged-in user name, not a value from the order.
                                str1 = PKC.strNumContent & GetFirstRecord("select name from employ where othername ='" & Replace(gUserName, "'", "''") & "' ", 0, 0)
                            Else
                                str1 = "质检工号:" & GetFirstRecord("select name from employ where othername ='" & Replace(gUserName, "'", "''") & "' ", 0, 0)
                            End If
                        Else
                            str1 = GetFirstRecord("select name from employ where othername ='" & Replace(gUserName, "'", "''") & "' ", 0, 0)

                        End If

                        gx.DrawString(str1, New Font(PKC.strNumFont, Convert.ToSingle(PKC.decNumSize), CType(-PKC.blnNumBold, FontStyle)), Brushes.Black, PKC.intNumX, intCardTop + PKC.intNumY + PrtCount * intCardHeight)

                    End If
                End If
                str1 = ""

                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCProKindPrint = 1 Then
                        If PKC.IsCProKindExist = 1 Then
                            If Not PKC.strCProKindContent = "" Then
                                str1 = PKC.strCProKindContent & MDetailC.strProKind
                            Else
                                str1 = "订单类型:" & MDetailC.strProKind
                            End If
                        Else
                            str1 = MDetailC.strProKind
                        End If

                        gx.DrawString(str1, New Font(PKC.strCProKindFont, Convert.ToSingle(PKC.decCProKindSize), CType(-PKC.blnCProKindBold, FontStyle)), Brushes.Black, PKC.intCProKindX, intCardTop + PKC.intCProKindY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsMQualityPrint = 1 Then
                        If PKC.IsMQualityExist = 1 Then
                            If Not PKC.strMQualityContent = "" Then
                                str1 = PKC.strMQualityContent & MDetailC.strMQuality
                            Else
                                str1 = "试戴类型:" & MDetailC.strMQuality
                            End If
                        Else
                            str1 = MDetailC.strMQuality
                        End If

                        gx.DrawString(str1, New Font(PKC.strMQualityFont, Convert.ToSingle(PKC.decMQualitySize), CType(-PKC.blnMQualityBold, FontStyle)), Brushes.Black, PKC.intMQualityX, intCardTop + PKC.intMQualityY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsCPayKindPrint = 1 Then
                        If PKC.IsCPayKindExist = 1 Then
                            If Not PKC.strCPayKindContent = "" Then
                                str1 = PKC.strCPayKindContent & MDetailC.strCPayKind
                            Else
                                str1 = "付款类型:" & MDetailC.strCPayKind
                            End If
                        Else
                            str1 = MDetailC.strCPayKind
                        End If

                        gx.DrawString(str1, New Font(PKC.strCPayKindFont, Convert.ToSingle(PKC.decCPayKindSize), CType(-PKC.blnCPayKindBold, FontStyle)), Brushes.Black, PKC.intCPayKindX, intCardTop + PKC.intCPayKindY + PrtCount * intCardHeight)
                    End If
                End If
                str1 = ""
                If Not blnHaveCardFormat Then

                Else
                    If PKC.IsFnoMaterialPrint = 1 Then

                        ' A blank batch number is generated on the spot and written back to the
                        ' order's Mechanic row, so later prints of the same order show the same
                        ' number. Printing this field can therefore change the database.
                        If Trim(MDetailC.strFnoMaterial) = "" Then
                            MDetailC.strFnoMaterial = AutoIndexCustomNum("", "1")
                            executeSQL("update mechanic set Material='" & MDetailC.strFnoMaterial & "'" & " where ID=" & listCardTempID(0))
                        End If

                        If PKC.IsFnoMaterialExist = 1 Then
                            If Not PKC.strFnoMaterialContent = "" Then
                                str1 = PKC.strFnoMaterialContent & MDetailC.strFnoMaterial
                            Else
                                str1 = "订单批号:" & MDetailC.strFnoMaterial
                            End If
                        Else
                            str1 = MDetailC.strFnoMaterial
                        End If

                        gx.DrawString(str1, New Font(PKC.strFnoMaterialFont, Convert.ToSingle(PKC.decFnoMaterialSize), CType(-PKC.blnFnoMaterialBold, FontStyle)), Brushes.Black, PKC.intFnoMaterialX, intCardTop + PKC.intFnoMaterialY + PrtCount * intCardHeight)
                    End If
                End If

PrintDefCardF_Next:
                ' The printed or skipped order is always dropped from the head of the queue, so
                ' the next slot moves on to the next ID.
                listCardTempID.RemoveAt(0)

                ' Once the last order is printed, the job ends. The queue is refilled from
                ' listFID, and the cached format name is cleared so the next job reloads its
                ' format definition.
                If listCardTempID.Count = 0 Then
                    e.HasMorePages = False
                    listCardTempID.Clear()
                    For i = 0 To listFID.Count - 1
                        listCardTempID.Add(listFID(i))
                    Next

                    g_strDefCardName = ""

                    Exit Function
                Else
                    ' Setting this after every card means that, if the page fills up first, the
                    ' framework calls again and the remaining IDs carry on to the next page.
                    e.HasMorePages = True
                End If
            Next
        Catch ex As Exception
            ' Any error during drawing or a lookup is shown in a message box. HasMorePages keeps
            ' whatever the last completed card set.
            MsgBox(ex.Message)
        End Try
    End Function

End Module
