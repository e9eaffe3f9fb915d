' Shared helpers used across the forms. They cover form activation, writing session and business
' log rows through the shared ADODB connection cnnGlobal, and age text from a birth date. They
' also parse a coded tooth-position string into four quadrant lists and turn an amount into
' Chinese capital numerals. DateSave closes cnnGlobal after its insert, so SaveBLog and
' SaveBLogWithUserName called after it show the connection error unless the connection is
' reopened. ChrToPos depends on ReplaceChar editing its ByRef string in place.
Imports ADODB
Imports Microsoft.Win32
Imports System.Reflection
Imports DentalLibrary.FileUtility
Partial Module modGlobalFunction
    Private Flage As Integer = 0

    ''''''''''''''''''''''''''''''''''''''''''show an active FNO''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub ActiveFNO()
        ' The form is created, shown and closed within this one call, so it stays on screen only
        ' while its own Show processing runs.
        Dim frm As New frmActiveFNO
        frm.Show()
        frm.Close()
    End Sub
    '简化从Main中调子窗体的代码
    Public Sub ShowChildform(ByVal frm As Form)
        ' A minimized child is restored first so that Activate brings it up visibly.
        If frm.WindowState = FormWindowState.Minimized Then
            frm.WindowState = FormWindowState.Normal
        End If
        '比主窗体工作区大的子窗体，左上角仍在工作区内
        If frm.Left < 0 Then frm.Left = 0
        If frm.Top < 0 Then frm.Top = 0
        frm.Activate()
        ' Lets pending activation and paint messages run before control returns to the caller.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub DateSave()
        ' gExitTime is the end of the session; it is written next to gLogTime, the start.
        gExitTime = getDateAndTime([getType].type_Datetime, Now, 1)
        Dim sql As String
        ' ComputerName and Version have single quotes doubled so the values stay inside their SQL
        ' string literals.
        sql = "insert into Log (PID,Start,CEnd,ComputerName,Version)  values ('" & _
         gUserDID & "','" & gLogTime & "','" & gExitTime & "','" & Replace(ComputerName, "'", "''") & "','" & Replace(Version, "'", "''") & "')"
        If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
            cnnGlobal.Execute(sql)
        Else
            ' On a closed connection the method only warns and returns.
            MsgBox("数据库连接错误")
            Exit Sub
        End If

        ' Closes the shared connection after logging the session, so later callers of cnnGlobal
        ' find it closed.
        If cnnGlobal.State = ObjectStateEnum.adStateOpen Then cnnGlobal.Close()
    End Sub
#Region "计算年龄"
    Public Function CountAge(ByVal Birth As Date, Optional ByVal intKind As Integer = 1) As String
        '1--按周岁计算，2--按月计算，3--按天计算
        Dim nowDate As Date
        nowDate = getDateAndTime([getType].type_Datetime, Now, 1)
        ' Plain difference of calendar years, whether or not the birthday has passed this year: a
        ' December birth checked in January of the next year already counts 1.
        CountAge = nowDate.Year - Birth.Year    '先按周岁
        ' Kind 1 returns the year count, converted to text.
        If intKind = 1 Then Exit Function
        Dim LiveSpan As TimeSpan = nowDate.Subtract(Birth)
        ' Kinds 2 and 3 give an empty string for anyone younger than 30 days.
        If LiveSpan.Days < 30 Then
            CountAge = "" : Exit Function
        Else
            ' Months are 30-day blocks: 400 days gives 13.
            CountAge = LiveSpan.Days \ 30
            ' Kind 2 always answers in months; other kinds also do so under a year, e.g. 200 days
            ' gives "6月".
            If intKind = 2 Or CInt(CountAge) < 12 Then CountAge &= "月" : Exit Function
        End If

        ' Years are 12 of those 30-day months. For 400 days: 13 months, so 1 year with remainder
        ' 1, giving "1年1月". 720 days gives exactly "2年".
        CountAge = LiveSpan.Days \ 30 \ 12
        ' \ binds tighter than Mod, so this is the remainder of the month count after whole years.
        If LiveSpan.Days \ 30 Mod 12 > 0 Then
            CountAge &= "年" & LiveSpan.Days \ 30 Mod 12 & "月"
        Else
            CountAge &= "年"
        End If
    End Function
#End Region
#Region "将A,B,C,D,51,52,53,54转为牙位编码"
    Public Function ChrToPos(ByVal strPos As String, ByRef strPos1 As String, ByRef strPos2 As String, ByRef strPos3 As String,
                                    ByRef strPos4 As String, ByRef strUp As String, ByRef strDown As String, Optional ByRef strU1 As String = "",
                                    Optional ByRef strU2 As String = "",
                                    Optional ByRef strU3 As String = "", Optional ByRef strU4 As String = "", Optional ByVal intKind As Integer = 0)
        Dim tempPos As Integer
        Dim strPosA As String = ""
        Dim strPosB As String = ""
        Dim strPosC As String = ""
        Dim strPosD As String = ""
        strPos = Trim(strPos)
        ' Only the position and jaw outputs are cleared; strU1 to strU4 are appended to and keep
        ' whatever the caller passed in.
        strPos1 = ""
        strPos2 = ""
        strPos3 = ""
        strPos4 = ""
        strUp = ""
        strDown = ""
        ' Empty input selects all 32 permanent positions, each quadrant marked with a "U".
        If strPos = "" Then
            strPos1 = "18,17,16,15,14,13,12,11"
            strU1 = "U"
            strPos2 = "21,22,23,24,25,26,27,28"
            strU2 = "U"
            strPos3 = "31,32,33,34,35,36,37,38"
            strU3 = "U"
            strPos4 = "48,47,46,45,44,43,42,41"
            strU4 = "U"
        Else
            ' Input is read in pairs: a code character, then a digit. Handled pairs advance
            ' tempPos an extra step, and an unrecognized character advances by one only. A
            ' quadrant code as the very last character makes Substring(tempPos + 1, 1) throw.
            For tempPos = 0 To strPos.Length - 1
                If strPos.Substring(tempPos, 1) = "1" Or strPos.Substring(tempPos, 1) = "7" Then
                    ' Codes 7, 8, 9 and 0 put the digit into the same quadrant as 1 to 4, and also
                    ' record it in strPosA to strPosD for the symbol pass below. For example
                    ' "1172" gives strPos1 "12" and strPosA "2".
                    If strPos.Substring(tempPos, 1) = "7" Then strPosA = strPosA & strPos.Substring(tempPos + 1, 1)
                    strPos1 = strPos1 & strPos.Substring(tempPos + 1, 1)
                    tempPos = tempPos + 1
                ElseIf strPos.Substring(tempPos, 1) = "2" Or strPos.Substring(tempPos, 1) = "8" Then
                    If strPos.Substring(tempPos, 1) = "8" Then strPosB = strPosB & strPos.Substring(tempPos + 1, 1)
                    strPos2 = strPos2 & strPos.Substring(tempPos + 1, 1)
                    tempPos = tempPos + 1
                ElseIf strPos.Substring(tempPos, 1) = "3" Or strPos.Substring(tempPos, 1) = "9" Then
                    If strPos.Substring(tempPos, 1) = "9" Then strPosC = strPosC & strPos.Substring(tempPos + 1, 1)
                    strPos3 = strPos3 & strPos.Substring(tempPos + 1, 1)
                    tempPos = tempPos + 1
                ElseIf strPos.Substring(tempPos, 1) = "4" Or strPos.Substring(tempPos, 1) = "0" Then
                    If strPos.Substring(tempPos, 1) = "0" Then strPosD = strPosD & strPos.Substring(tempPos + 1, 1)
                    strPos4 = strPos4 & strPos.Substring(tempPos + 1, 1)
                    tempPos = tempPos + 1
                ElseIf strPos.Substring(tempPos, 1) = "5" Then
                    ' "59" adds a mark to strU1, any other digit after 5 marks strU2; either way
                    ' strUp gets the upper-jaw label.
                    If strPos.Substring(tempPos + 1, 1) = "9" Then
                        strU1 = strU1 & "U"
                    Else
                        strU2 = strU2 & "U"
                    End If
                    strUp = "上颌"
                    tempPos = tempPos + 1
                ElseIf strPos.Substring(tempPos, 1) = "6" Then
                    ' Same scheme for the lower jaw: "69" marks strU3, otherwise strU4.
                    If strPos.Substring(tempPos + 1, 1) = "9" Then
                        strU3 = strU3 & "U"
                    Else
                        strU4 = strU4 & "U"
                    End If
                    strDown = "下颌"
                    tempPos = tempPos + 1
                End If
            Next
            ' Only non-empty lists are converted; quadrants 1 and 4 go through BtoS and 2 and 3
            ' through StoB. This matches the descending and ascending order of the default lists
            ' above.
            If strPos1 <> "" Then strPos1 = BtoS(strPos1)
            If strPos4 <> "" Then strPos4 = BtoS(strPos4)
            If strPos2 <> "" Then strPos2 = StoB(strPos2)
            If strPos3 <> "" Then strPos3 = StoB(strPos3)
            ' Each flagged digit is overwritten in its quadrant list by its changeSymbol form,
            ' unless that form is already present, which keeps repeated pairs from converting
            ' twice.
            If strPosA <> "" Then
                For tempPos = 0 To strPosA.Length - 1
                    If strPos1.IndexOf(changeSymbol(strPosA.Substring(tempPos, 1), intKind)) < 0 Then
                        ReplaceChar(strPos1.IndexOf(strPosA.Substring(tempPos, 1)), strPos1, changeSymbol(strPosA.Substring(tempPos, 1), intKind), "")
                    End If
                Next
            End If
            If strPosB <> "" Then
                For tempPos = 0 To strPosB.Length - 1
                    If strPos2.IndexOf(changeSymbol(strPosB.Substring(tempPos, 1), intKind)) < 0 Then
                        ReplaceChar(strPos2.IndexOf(strPosB.Substring(tempPos, 1)), strPos2, changeSymbol(strPosB.Substring(tempPos, 1), intKind), "")
                    End If
                Next
            End If
            If strPosC <> "" Then
                For tempPos = 0 To strPosC.Length - 1
                    If strPos3.IndexOf(changeSymbol(strPosC.Substring(tempPos, 1), intKind)) < 0 Then
                        ReplaceChar(strPos3.IndexOf(strPosC.Substring(tempPos, 1)), strPos3, changeSymbol(strPosC.Substring(tempPos, 1), intKind), "")
                    End If
                Next
            End If
            If strPosD <> "" Then
                For tempPos = 0 To strPosD.Length - 1
                    If strPos4.IndexOf(changeSymbol(strPosD.Substring(tempPos, 1), intKind)) < 0 Then
                        ReplaceChar(strPos4.IndexOf(strPosD.Substring(tempPos, 1)), strPos4, changeSymbol(strPosD.Substring(tempPos, 1), intKind), "")
                    End If
                Next
            End If
        End If
    End Function
#End Region

#Region "异型牙位可编辑"
    ''' <summary>
    ''' Overwrites the character at intIndex: insert chrNew, then remove the character pushed one
    ''' place right. For "123", index 1, "x": "1x23" becomes "1x3". Only one character is removed,
    ''' so chrNew is expected to be a single character.
    ''' </summary>
    Public Function ReplaceChar(ByVal intIndex As Integer, ByRef str As String, ByVal chrNew As String, ByVal chrOld As String) As Boolean
        ReplaceChar = False
        ' An index past the end returns False and leaves str unchanged.
        If str.Length < intIndex + 1 Then Exit Function

        str = str.Insert(intIndex, chrNew)
        str = str.Remove(intIndex + 1, 1)
        ReplaceChar = True
    End Function
#End Region

#Region "数字转化为中文数字"
    Public Function ConvertOneToChineseNum(ByVal InputString As String) As String
        ' The string is compared to integer cases by implicit conversion, so "5" returns "伍";
        ' anything other than 0 to 9 falls through and returns Nothing.
        Select Case InputString
            Case 0
                Return "零"
            Case 1
                Return "壹"
            Case 2
                Return "贰"
            Case 3
                Return "叁"
            Case 4
                Return "肆"
            Case 5
                Return "伍"
            Case 6
                Return "陆"
            Case 7
                Return "柒"
            Case 8
                Return "捌"
            Case 9
                Return "玖"
        End Select
    End Function
    Public Function ConvertToChineseNum(ByVal InputString As String) As String
        ' Indexed by digit value.
        Dim c As String = "零壹贰叁肆伍陆柒捌玖"
        ' Unit characters indexed from the right of the cent string: 0 is fen, 1 jiao, 2 yuan,
        ' then upward. Its 15 entries cover the 13 integer digits allowed below plus two decimals.
        Dim d As String = "分角元拾佰仟万拾佰仟亿拾佰仟万"


        Dim temp, temp1, temp2 As String
        Dim number As Double = 0
        Dim TempNumber As Integer
        Dim ChineseMoney As String
        Dim MoneyLenght As Integer

        Dim key22 As Boolean
        Try
            number = Double.Parse(InputString)
        Catch ex As SystemException
            MsgBox("传入参数非数字！", MsgBoxStyle.AbortRetryIgnore, 1)
            Return ""
        End Try

        If number > 9999999999999.99 Then
            MsgBox("超出范围的人民币值！", MsgBoxStyle.AbortRetryIgnore, 1)
            Return ""
        End If

        If number <= 0 Then Return ""

        ' Works on whole cents, so 1005.5 becomes "100550" and each character maps to the unit at
        ' its distance from the end.
        Dim tempNumber2 As Long = Convert.ToInt64(number * 100)
        ChineseMoney = tempNumber2.ToString()
        MoneyLenght = ChineseMoney.Length
        For i As Integer = 0 To MoneyLenght - 1 Step +1
            TempNumber = Integer.Parse(ChineseMoney.Substring(i, 1))
            temp1 = c.Substring(TempNumber, 1)
            temp2 = d.Substring(MoneyLenght - i - 1, 1)

            If (temp1 <> "零") Then
                temp = temp & temp1 & temp2
            Else
                ' Before yi, wan and yuan any pending 零 is dropped, so a run of zeros never sits
                ' in front of those units.
                If (temp2 = "亿" OrElse temp2 = "万" OrElse temp2 = "元" OrElse temp2 = "零") Then
                    While (temp.EndsWith("零"))
                        temp = temp.Substring(0, temp.Length - 1)
                    End While
                End If

                ' Yi and yuan are written even for a zero digit, and wan too unless it directly
                ' follows yi, which avoids "亿万" for a zero ten-thousands group.
                If (temp2 = "亿" OrElse (temp2 = "万" AndAlso Not temp.EndsWith("亿")) OrElse temp2 = "元") Then
                    temp = temp + temp2
                Else
                    ' Any other zero digit adds one 零 placeholder, but not when the text already
                    ' ends in 零. For 1005.5: 壹仟, then one 零 for hundreds, tens skipped, then 伍元伍角,
                    ' and a 零 for zero fen.
                    Dim key21 As Boolean = temp.EndsWith("亿")
                    key22 = temp.EndsWith("零")
                    If temp.Length > 1 Then
                        Dim key23 As Boolean = temp.Substring(temp.Length - 2, 2).StartsWith("零")
                        If Not (key22 OrElse (Not key23 AndAlso key21)) Then
                            temp = temp + temp1
                        End If
                    Else
                        If Not (key22 OrElse key21) Then
                            temp = temp + temp1
                        End If

                    End If

                End If
            End If
        Next

        ' Trailing placeholders are stripped, turning "壹仟零伍元伍角零" into "壹仟零伍元伍角".
        While (temp.EndsWith("零"))
            temp = temp.Substring(0, temp.Length - 1)
        End While

        ' Amounts with no jiao or fen end in 元 and receive 整, e.g. 100 gives "壹佰元整"; once 整 is
        ' added the loop condition fails, so it runs at most once.
        While (temp.EndsWith("元"))
            temp = temp & ("整")
        End While

        Return temp
    End Function
#End Region

#Region "记录业务日志（进行操作后记录，如预约等业务）"
    Public Sub SaveBLog(ByVal strWork As String, ByVal strID As String, Optional ByVal strFNO As String = "", Optional ByVal Content As String = "", Optional ByVal Reason As String = "")

        Dim StrSql As String

        Dim tempFNo As String = ""
        ' Without an explicit FactureNo, it is looked up from the Mechanic row with this ID.
        If strFNO = "" Then
            tempFNo = GetFirstRecord("select FactureNo from Mechanic where ID='" & Replace(strID, "'", "''") & "'", 0, 0)
        Else
            tempFNo = strFNO
        End If

        ' No FactureNo means no log row is written, without any message.
        If tempFNo = "" Then Exit Sub
        ' WorkTime comes from the database server's getdate(), and EName is the logged-in
        ' gUserName; every text value has its quotes doubled.
        StrSql = "insert into BookingInLog (MID,EName,WorkContent,WorkTime,FactureNo,Content,ChageReason) " & _
                " values ('" & Replace(strID, "'", "''") & "','" & Replace(gUserName, "'", "''") & "','" & Replace(strWork, "'", "''") & "',getdate() ,'" & Replace(tempFNo, "'", "''") & "','" & Replace(Content, "'", "''") & "','" & Replace(Reason, "'", "''") & "')"
        ' Unlike DateSave, the connection is left open afterwards.
        If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
            cnnGlobal.Execute(StrSql)
        Else
            MsgBox("数据库连接错误")
        End If

    End Sub

    ''' <summary>
    ''' Same as SaveBLog, but EName is the UserName argument instead of gUserName.
    ''' </summary>
    Public Sub SaveBLogWithUserName(ByVal strWork As String, ByVal strID As String, ByVal UserName As String, Optional ByVal strFNO As String = "", Optional ByVal Content As String = "", Optional ByVal Reason As String = "")

        Dim StrSql As String

        Dim tempFNo As String = ""
        If strFNO = "" Then
            tempFNo = GetFirstRecord("select FactureNo from Mechanic where ID='" & Replace(strID, "'", "''") & "'", 0, 0)
        Else
            tempFNo = strFNO
        End If

        If tempFNo = "" Then Exit Sub
        StrSql = "insert into BookingInLog (MID,EName,WorkContent,WorkTime,FactureNo,Content,ChageReason) " & _
                " values ('" & Replace(strID, "'", "''") & "','" & Replace(UserName, "'", "''") & "','" & Replace(strWork, "'", "''") & "',getdate() ,'" & Replace(tempFNo, "'", "''") & "','" & Replace(Content, "'", "''") & "','" & Replace(Reason, "'", "''") & "')"
        If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
            cnnGlobal.Execute(StrSql)
        Else
            MsgBox("数据库连接错误")
        End If

    End Sub
#End Region

#Region "api函数获取磁盘剩余空间"
    ''' <summary>
    ''' ANSI entry point of the Win32 call. The three byte counts come back through 64-bit ByRef
    ''' Longs, and a nonzero result means success.
    ''' </summary>
    Private Declare Function GetDiskFreeSpaceEx Lib "kernel32" Alias _
                "GetDiskFreeSpaceExA" ( _
                        ByVal lpDirectoryName As String, _
                        ByRef lpFreeBytesAvailableToCaller As Long, _
                        ByRef lpTotalNumberOfBytes As Long, _
                        ByRef lpTotalNumberOfFreeBytes As Long) As Integer

#End Region
End Module
