' Builds display strings and money figures for one Mechanic record (identified by MID) from the
' MDetail, BridgeAndLost, BInMaterial, Hospital and bank tables, all read over the shared
' cnnGlobal connection or through the GetFirstRecord and DataS helpers. Position lists are
' comma-separated strings: GetTPos and GetPos gather them, ResetPos appends bridge starts that
' have no detail row, and DetShowPos rewrites each entry according to a per-country format
' setting. getUpOrDown groups a list by the first digit of each entry, and getFacOrModelNum turns
' two such groups into a 0, 0.5, 1 or ModelNum factor. WhetherArrears compares available credit
' against billed and unbilled amounts, and GetItemFromMID fills fixed slots of a caller-owned list
' for one record.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Security.Cryptography
Imports System.Security
Imports System.Management
Imports ADODB

Partial Module modGlobalFunction
    ''' <summary>
    ''' Returns "" for a non-numeric position. Otherwise the country's PosFormatKind value picks the
    ''' output: "0" and "1" return the position unchanged, "2" passes it through ExchangePos, and
    ''' any other value gives "".
    ''' </summary>
    Function DetShowPos(ByVal strPos As String, ByVal strCountry As String, Optional ByVal strHName As String = "") As String
        DetShowPos = ""

        If Not IsNumeric(strPos) Then
            Exit Function
        End If

        ' A hospital name, when given, takes priority: its HCountry replaces the strCountry
        ' argument.
        If strHName <> "" Then
            strCountry = GetFirstRecord("select HCountry from Hospital where Name='" & Replace(strHName, "'", "''") & "'", 0, 0)

        End If

        Dim strShowType As String = "0"
        strShowType = GetFirstRecord("select Value1 from SystemSet where Kind='PosFormatKind' and Value2='" & Replace(strCountry, "'", "''") & "'", 1, 0)
        If strShowType = "0" Then
            DetShowPos = strPos
        ElseIf strShowType = "1" Then
            DetShowPos = strPos
        ElseIf strShowType = "2" Then
            DetShowPos = ExchangePos(strPos, 0)
        Else

        End If

    End Function

    '***strTKind-->牙病种类***
    '输出指定病种的牙位
    Function GetTPos(ByVal intMID As Integer, ByVal strTKind As String, Optional ByVal intKind As Integer = 0) As String

        GetTPos = ""

        ' The country comes from the hospital named on this Mechanic record, so every position is
        ' formatted the same way.
        Dim strCountry As String = GetFirstRecord("select HCountry from Hospital where Name in (select HName from Mechanic where ID =" & intMID & ")", 0, 0)

        Dim strShowType As String = ""


        Dim listTPos As New Collections.ArrayList
        Dim rs As New ADODB.Recordset

        Dim strSql = "select TPosition from MDetail where MID =" & intMID & " and ToothKind='" & Replace(strTKind, "'", "''") & "'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        '得到摘要病种的所有牙位**********************
        If rs.RecordCount > 0 Then
            For i As Integer = 0 To rs.RecordCount - 1
                If listTPos.IndexOf(rs.Fields(0).Value) < 0 Then
                    listTPos.Add(rs.Fields(0).Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()

        '****得到摘要 桥体的所有牙位****
        strSql = "select Start from BridgeAndLost where MID =" & intMID & " and ProName='" & Replace(strTKind, "'", "''") & "' and Kind=1"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i As Integer = 0 To rs.RecordCount - 1
                If listTPos.IndexOf(rs.Fields(0).Value) < 0 Then
                    listTPos.Add(rs.Fields(0).Value)
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()

        '得到所展示的牙位*************

        For i As Integer = 0 To listTPos.Count - 1
            ' The list starts with "#" and the remaining entries are joined by commas. For
            ' example, positions 11 and 12 give "#11,12" when the format kind is 0.
            If GetTPos = "" Then
                GetTPos = "#" + DetShowPos(CStr(listTPos(i)), strCountry)
            Else

                GetTPos += "," + DetShowPos(CStr(listTPos(i)), strCountry)
            End If

        Next

        '******************上下虚拟牙齿特殊处理
        If GetTPos.IndexOf("50") >= 0 Or GetTPos.IndexOf("60") >= 0 Then
            GetTPos = GetTPos.Replace("50", "U")
            GetTPos = GetTPos.Replace("60", "L")
        End If


    End Function
    '获取技工项目
    Function TProName(ByVal strPro As String, ByVal strCountry As String) As String
        ' Falls back to the project name itself when CountryP has no non-empty FName for this
        ' project and country.
        TProName = strPro

        Dim strF As String = GetFirstRecord("select FName from CountryP where PName='" & Replace(strPro, "'", "''") & "' and CName='" & Replace(strCountry, "'", "''") & "'", 0, 0)
        If strF <> "" Then
            TProName = strF
        Else

        End If

    End Function
    Sub ResetPos(ByVal MID As Integer, ByVal strPro As String, ByRef strPos As String)
        ' Records with no BridgeAndLost rows at all leave strPos untouched.
        If countKind("select ID from BridgeAndLost where MID=" & MID) <= 0 Then
            Exit Sub
        End If
        Dim i As Integer = 0
        Dim strSql As String
        ' Only Kind=1 bridge starts that have no MDetail row of their own are added. strPro
        ' narrows this to one project. strPos is changed in place, and entries are separated by
        ' commas.
        strSql = "select Distinct Start from BridgeAndLost where Kind=1 and MID=" & MID & " and Start not in (select TPosition from MDetail where MID=" & MID & ")"
        Dim rs As New ADODB.Recordset
        If strPro <> "" Then
            strSql += " and ProName='" & Replace(strPro, "'", "''") & "'"
        End If
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ' The test is a text search in strPos. For example, strPos "11,12" with a
                    ' start of 14 becomes "11,12,14", while a start that already occurs as text is
                    ' not added again.
                    If strPos.IndexOf(rs.Fields(0).Value) < 0 Then
                        If strPos = "" Then
                            strPos = CStr(rs.Fields(0).Value)
                        Else
                            strPos = strPos + "," & rs.Fields(0).Value
                        End If
                    End If
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Sub
    Sub getModelOrNum(ByVal MID As Integer, ByRef modelNum As Double, ByRef facNum As Double)
        ' A stored Num of 0 is treated as 1, so callers always receive a positive model count.
        ' facNum is fixed at 1.
        modelNum = GetFirstRecord("select Num from Mechanic where ID=" & MID, 1, 0)
        If modelNum = 0 Then
            modelNum = 1
        End If
        facNum = 1
    End Sub
    ''' <summary>
    ''' Returns 0 when DeptPos is empty. If DeptPos spans both groups (3), the result is 0.5 when
    ''' UpOrDownStr contains "1" or "2", and 1 otherwise. If DeptPos lies in one group, the result
    ''' is 1 when AllPos is in that same group, 0.5 when AllPos spans both, and 0 otherwise.
    ''' </summary>
    Function getFacOrModelNum(ByVal Kind As Integer, ByVal DeptPos As String, ByVal AllPos As String, Optional ByVal ModelNum As Decimal = 0, Optional ByVal UpOrDownStr As String = "") As Decimal
        getFacOrModelNum = 0
        If getUpOrDown(DeptPos) = 3 Then
            If UpOrDownStr.IndexOf("1") >= 0 Then
                getFacOrModelNum = 0.5
            ElseIf UpOrDownStr.IndexOf("2") >= 0 Then
                getFacOrModelNum = 0.5
            Else
                getFacOrModelNum = 1
            End If
        ElseIf getUpOrDown(DeptPos) = 1 Then
            If getUpOrDown(AllPos) = 1 Then
                getFacOrModelNum = 1
            ElseIf getUpOrDown(AllPos) = 3 Then
                getFacOrModelNum = 0.5
            End If
        ElseIf getUpOrDown(DeptPos) = 2 Then
            If getUpOrDown(AllPos) = 2 Then
                getFacOrModelNum = 1
            ElseIf getUpOrDown(AllPos) = 3 Then
                getFacOrModelNum = 0.5
            End If
        End If
        ' For Kind=1, a full factor becomes ModelNum and a half factor becomes 1. For example,
        ' with DeptPos "11", AllPos "11,36" and ModelNum 2, the result is 0.5, which becomes 1.
        ' With AllPos "11" it would be 2.
        If Kind = 1 And ModelNum > 0 And getFacOrModelNum > 0 Then
            If getFacOrModelNum = 1 Then
                getFacOrModelNum = ModelNum
            Else
                getFacOrModelNum = 1
            End If

        End If
    End Function
    ''' <summary>
    ''' Sets a flag for entries starting with 1, 2 or 5, and a second flag for any other first
    ''' digit. It returns 3 if both flags are set, 1 or 2 if only one is, and 0 for an empty string.
    ''' For example, "11,36" gives 3, "21,5" gives 1, and "36,47" gives 2. Each entry is read by its
    ''' first character, so entries are expected to be non-empty.
    ''' </summary>
    Function getUpOrDown(ByVal Pos As String) As Integer
        Dim strpos As String = ""
        Dim countDown As Integer = 0
        Dim num As Integer = 0
        Dim countAll As Integer = 0
        While Pos <> ""
            If Pos.IndexOf(",") >= 0 Then
                strpos = Pos.Substring(0, Pos.IndexOf(","))
                Pos = Pos.Substring(Pos.IndexOf(",") + 1)
                If strpos.Substring(0, 1) = "1" Or strpos.Substring(0, 1) = "2" Or strpos.Substring(0, 1) = "5" Then
                    countDown = 1
                Else
                    countAll = 1
                End If
            Else
                strpos = Pos
                If strpos.Substring(0, 1) = "1" Or strpos.Substring(0, 1) = "2" Or strpos.Substring(0, 1) = "5" Then
                    countDown = 1
                Else
                    countAll = 1
                End If
                ' The last entry has no trailing comma, so it is handled here and the loop ends.
                Exit While
            End If

        End While
        If countDown + countAll = 2 Then
            getUpOrDown = 3
        ElseIf countDown = 1 Then
            getUpOrDown = 1
        ElseIf countAll = 1 Then
            getUpOrDown = 2
        End If
    End Function
    ''' <summary>
    ''' strContenPos is appended to the SQL text unchanged, so it must be a complete condition such
    ''' as " and ...". Null positions are skipped, and duplicates are kept.
    ''' </summary>
    Function GetPos(ByVal MID As Integer, Optional ByVal strPro As String = "", Optional ByVal strContenPos As String = "") As String
        Dim num As Integer = 0
        Dim strsql As String = "Select TPosition from Mdetail Where MID=" & MID & "  "
        Dim rs As New ADODB.Recordset
        GetPos = ""
        If strPro <> "" Then
            strsql += " and ToothKind='" & Replace(strPro, "'", "''") & "'"
        End If
        If strContenPos <> "" Then
            strsql += strContenPos
        End If

        rs.Open(strsql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For num = 0 To rs.RecordCount - 1
                If Not IsDBNull(rs.Fields(0).Value) Then
                    If GetPos = "" Then
                        GetPos = rs.Fields(0).Value
                    Else
                        GetPos = GetPos & "," & rs.Fields(0).Value
                    End If
                End If
                rs.MoveNext()
            Next
        End If
        rs.Close()
    End Function
    Function WhetherArrears(ByVal HName As String, ByVal MID As Integer) As Integer
        Dim strSql As String = ""
        Dim dt As New DataTable
        Dim price As Decimal = 0
        Dim CmpName As String = ""
        Dim isM As Integer = 0
        ' Returns 0 (not in arrears) when the Bank table check does not report "存在" or no hospital
        ' name is given.
        If getExsitSQL("Bank") <> "存在" Or HName = "" Then
            Return 0
        End If
        '******************************
        If CDbl(GetFirstRecord(" Select Isnull(HSKind,0)  from Hospital where Name ='" & Replace(HName, "'", "''") & "' and Isnull(IsExist,0)=0", 1, 0)) = 0 Then
            strSql = "select isnull(HCredit,0),isnull(MSub,0),H.Name,Isnull(GID,0) GID from Hospital H  left join bank b on H.name =b.hname and  isMan =0  where   Name ='" & Replace(HName, "'", "''") & "'  "
        Else
            strSql = "select isnull(ECredit,0),isnull(MSub,0),E.OtherName,Isnull(GID,0) GID from Employ E  left join bank b on E.OtherName =b.hname and  isMan =1  where  OtherName In (select SalesMan from Hospital Where Name ='" & Replace(HName, "'", "''") & "' )  "
            isM = 1
        End If

        dt = DataS(strSql)
        ' The limit is the credit plus MSub. A missing row or a GID of 0 means no credit control
        ' applies, so the result is 0.
        If dt.Rows.Count > 0 Then
            price = dt.Rows(0)(0) + dt.Rows(0)(1)
            CmpName = dt.Rows(0)(2)
            If dt.Rows(0)("GID") = 0 Then
                Return 0
            End If
        Else
            Return 0
        End If
        '=================================
        strSql = " select isnull(sum(sumMoney-SumPMoney),0) from sendmonthcheck where company ='" & Replace(CmpName, "'", "''") & "' and IsSalesMan =" & isM & " and  payState<>3 "
        dt = DataS(strSql)
        If dt.Rows.Count > 0 Then


            price = price - dt.Rows(0)(0)
        End If
        If price < 0 Then
            Return 1
        End If
        ' The first row is the unbilled Sub total of needsend=2 records for this hospital, or for
        ' all of the salesman's hospitals. The second row is the Sub of the current record.
        strSql = "" _
        & " select isnull(sum(sub),0) from mechanic m " _
        & " where hname in (Select Name from Hospital where " & IIf(isM > 0, " SalesMan ='" & Replace(CmpName, "'", "''") & "'", " Name='" & Replace(CmpName, "'", "''") & "' ") _
        & ") and needsend =2 " _
        & " and not exists (select mid from sendmonthcheckdetail where m.id =mid) " _
        & " union all " _
        & " select sub from mechanic where id =" & MID
        dt = DataS(strSql)
        ' The integer expression is nonzero only when both rows came back, so a missing current
        ' record skips the check. For example, a credit of 1000 with 600 outstanding leaves 400;
        ' unbilled 300 plus current 150 gives 450, which exceeds 400 and returns 1.
        If dt.Rows.Count - 1 Then

            If price < dt.Rows(0)(0) + dt.Rows(1)(0) Then
                Return 1
            End If
        End If

        Return 0
    End Function
    ''' <summary>
    ''' listItem always ends with 16 slots. Slots 0–9 hold Area through Remark, 10 the hospital
    ''' NameCode, 11 the positions, 12 CustomNum or FactureNo, 13 SendMan, 14 SendTime or the
    ''' delivery date, and 15 DeliverDate. The lists are ByRef and filled in place.
    ''' </summary>
    Sub GetItemFromMID(ByVal intMID As Integer, ByRef listItem As ArrayList, ByRef listTKind As ArrayList, ByRef listPrice As ArrayList, Optional ByVal intKind As Integer = 0)
        Dim num As Integer = 0
        Dim sqlMechanic As String = "select Area,HName,FinishDate,DName,PName,AcceptDate,FactureNo,BoxNo,Sub,Remark,CustomNum,DeliverDate,SendMan,SendTime from Mechanic where ID=" & intMID
        Dim rs As New ADODB.Recordset
        Dim m As Decimal = 0
        listItem.Clear()
        ' With intKind 1, the caller's listTKind and listPrice are kept and only read.
        If intKind = 0 Then
            listTKind.Clear()
            listPrice.Clear()
        End If
        For num = 0 To 15
            listItem.Add("")
        Next
        rs.Open(sqlMechanic, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For num = 0 To 9
                If Not IsDBNull(rs.Fields(num).Value) Then

                    listItem(num) = CStr(rs.Fields(num).Value)
                End If
            Next
            If Not IsDBNull(rs.Fields(10).Value) Then
                listItem(12) = CStr(rs.Fields(10).Value)
            End If
            ' FinishDate falls back to DeliverDate when it is empty.
            If listItem(2) = "" AndAlso Not IsDBNull(rs.Fields(11).Value) Then
                listItem(2) = CStr(rs.Fields(11).Value)
            End If
            If Not IsDBNull(rs.Fields(12).Value) Then
                listItem(13) = CStr(rs.Fields(12).Value)
            End If
            If Not IsDBNull(rs.Fields(13).Value) Then
                listItem(14) = getDateAndTime([getType].type_Smalldate, rs.Fields(13).Value, 1)
            End If
            If Not IsDBNull(rs.Fields(11).Value) Then
                listItem(15) = getDateAndTime([getType].type_Smalldate, rs.Fields(11).Value, 1)
            End If
            ' Slot 14 falls back to slot 15, so a missing SendTime shows the formatted delivery
            ' date.
            If listItem(14) = "" Then
                listItem(14) = listItem(15)
            End If
        End If

        rs.Close()
        If listItem(12) = "" Then listItem(12) = listItem(6)
        ' A Sub of zero or less is shown as blank.
        If IsNumeric(listItem(8)) = True Then
            If listItem(8) <= 0 Then
                listItem(8) = ""
            End If
        End If
        listItem(10) = GetFirstRecord("select NameCode from Hospital where Name='" & Replace(listItem(1), "'", "''") & "'", 0, 0)
        If listItem(2) <> "" Then
            ' Both dates are reformatted here, after they were first stored as CStr text.
            listItem(2) = getDateAndTime([getType].type_Smalldate, CDate(listItem(2)), 1)
        End If
        If listItem(5) <> "" Then
            listItem(5) = getDateAndTime([getType].type_Smalldate, CDate(listItem(5)), 1)
        End If
        ' Stored positions are read first; ResetPos then appends bridge starts that have no detail
        ' row.
        listItem(11) = GetFirstRecord("select Distinct TPosition from MDetail where MID=" & intMID & " order by TPosition", 0, 1)
        ResetPos(intMID, "", listItem(11))
        If intKind = 1 Then
            ' Only the first five prices (indices 0–4) are summed into slot 8, replacing Sub.
            For num = 0 To listPrice.Count - 1
                m += listPrice(num)
                If num = 4 Then
                    Exit For
                End If
            Next
            listItem(8) = m
        Else
            ' Project totals come first, then material totals, so listPrice stays aligned with
            ' listTKind. A null sum is stored as 0, and rows with a null name are skipped in both
            ' lists.
            sqlMechanic = "select ToothKind,Sum(Price) from MDetail where MID =" & intMID & " group by ToothKind"
            rs.Open(sqlMechanic, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                For num = 0 To rs.RecordCount - 1
                    If Not IsDBNull(rs.Fields(0).Value) Then
                        listTKind.Add(rs.Fields(0).Value)
                        If Not IsDBNull(rs.Fields(1).Value) Then
                            listPrice.Add(rs.Fields(1).Value)
                        Else
                            listPrice.Add(0)
                        End If
                    End If
                    rs.MoveNext()
                Next
            End If
            rs.Close()

            sqlMechanic = "select MName,sum(MSub) from BInMaterial where MID =" & intMID & " and MCount>0 group by MName"
            rs.Open(sqlMechanic, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                For num = 0 To rs.RecordCount - 1
                    If Not IsDBNull(rs.Fields(0).Value) Then
                        listTKind.Add(rs.Fields(0).Value)
                        If Not IsDBNull(rs.Fields(1).Value) Then
                            listPrice.Add(rs.Fields(1).Value)
                        Else
                            listPrice.Add(0)
                        End If
                    End If
                    rs.MoveNext()
                Next
            End If
            rs.Close()
            ' Slot 8 is replaced only when there are more than five entries. For example, prices
            ' 100, 200, 50, 30, 20 and 10 give 400. With five or fewer entries, slot 8 keeps Sub.
            If listPrice.Count > 5 Then
                For num = 0 To listPrice.Count - 1
                    m += listPrice(num)
                    If num = 4 Then
                        Exit For
                    End If
                Next
                listItem(8) = m
            Else
            End If
        End If

    End Sub

End Module
