Partial Module modGlobalFunction


    ''' <summary>
    ''' Fills the shared modGlobalparameter.MDetailC record for one order. It first reads the order
    ''' header from Mechanic, then reads tooth kinds and positions from MDetail joined to product,
    ''' and finally collects the distinct colours, materials, product remarks and the annex. Callers
    ''' read MDetailC after the call, so a later call replaces what an earlier one left there.
    ''' </summary>
    Public Function getMItemInfo(ByVal strMID As String, Optional ByVal intPic As Integer = 0, Optional ByVal strToothKind As String = "", Optional ByVal strCardName As String = "")
        '该函数在代,badDetail.frm,留膜表,生产统计中有调用 
        '窗体,生产统计 点"打开"时也有调用 
        '该函数用于打印时,返回一个 MDetai型的记录,还有颜色,材料
        Dim strTP_HName As String, strHName As String, intTP As Integer, strTP_No As String, rs As New ADODB.Recordset
        Dim intI As Integer, strSql As String, strToothKInds As String, strTPs As String = "", MColor As New System.Collections.ArrayList, MMaterial As New System.Collections.ArrayList
        Dim MDRemark As New System.Collections.ArrayList
        Dim strLastMName As String = "", strLastPos As String = "", VLastKind As String, WhenGetTime As Integer, VLastKind1 As String
        Dim VMTime As Integer, intFirstItem As Integer, strSqlKind As String
        Dim strPayNo As String = "Max", IIPP1900 As Integer, strContent As String
        Dim lngMID As Long = CLng(strMID)

        ' Setting processprint Value2 to 1 selects server time as the fallback print date; any
        ' other value selects FinishDate.
        WhenGetTime = GetFirstRecord("Select isnull(Value2,0) from systemset where kind ='processprint'", 1, 0)

        ' The setting key is built from the card name. A positive Value2 switches the LastYear
        ' aggregate below from Max to Min.
        IIPP1900 = GetFirstRecord("select Value2 from SystemSet Where Kind = 'LastYearFormat" & Replace(strCardName, "'", "''") & "'", 1, 0)
        If IIPP1900 > 0 Then ' 按产品年标准处理所有产品 
            strPayNo = " Min"
        End If
        modGlobalparameter.MDetailC = New modGlobalparameter.MDetailContent
        modGlobalparameter.MDetailC.listTPos = New System.Collections.ArrayList
        modGlobalparameter.MDetailC.listTKindP = New System.Collections.ArrayList
        modGlobalparameter.MDetailC.datFDate = Now
        modGlobalparameter.MDetailC.strColor = ""
        modGlobalparameter.MDetailC.strAllTPos = ""
        modGlobalparameter.MDetailC.strMaterial = ""
        modGlobalparameter.MDetailC.strMDRemark = ""
        modGlobalparameter.MDetailC.strCPayKind = ""
        modGlobalparameter.MDetailC.strMQuality = ""
        modGlobalparameter.MDetailC.strCPayKind = ""
        modGlobalparameter.MDetailC.strFnoMaterial = ""

        modGlobalparameter.MDetailC.strLastDay = ""

        ' Field positions matter below: 3 is Sendtime, 10 is AcceptDate, 11 is CustomNum (never
        ' null here) and 12 is server time. HID is the first Hospital row whose name matches, and
        ' it stays 0 when there is none.
        strSql = "select HName,Area,DeliverDate,Sendtime,BoxNo,SendMan,FactureNo,DName,PName,Remark,AcceptDate,isnull(CustomNum,''),getdate(),FinishDate , " _
        & " ProKind,MQuality,CPayKind,Material ,(select top 1 ID From hospital where Name=Hname) HID from Mechanic where ID=" & lngMID

        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then modGlobalparameter.MDetailC.strHospitalName = rs.Fields(0).Value
            If Not IsDBNull(rs.Fields(1).Value) Then modGlobalparameter.MDetailC.strAreaName = rs.Fields(1).Value
            ' A null Sendtime, or one at or after 9990-09-09 or at or before 1991-01-01, is
            ' treated as missing and replaced by the fallback date. Only a Sendtime between those
            ' bounds is used as it is.
            If IsDBNull(rs.Fields("Sendtime").Value) Then
                If WhenGetTime = 1 Then
                    modGlobalparameter.MDetailC.datFDate = rs.Fields(12).Value
                Else
                    modGlobalparameter.MDetailC.datFDate = rs.Fields("FinishDate").Value
                End If
            ElseIf rs.Fields("Sendtime").Value >= "9990-09-09 00:00:00.000" Or rs.Fields("Sendtime").Value <= "1991-01-01 00:00:00" Then
                If WhenGetTime = 1 Then
                    modGlobalparameter.MDetailC.datFDate = rs.Fields(12).Value
                Else
                    modGlobalparameter.MDetailC.datFDate = rs.Fields("FinishDate").Value
                End If
            Else
                modGlobalparameter.MDetailC.datFDate = rs.Fields(3).Value 'Sendtime
            End If


            If Not IsDBNull(rs.Fields(4).Value) Then modGlobalparameter.MDetailC.strBoxNum = rs.Fields(4).Value
            If Not IsDBNull(rs.Fields(5).Value) Then modGlobalparameter.MDetailC.strSaleMan = rs.Fields(5).Value
            If Not IsDBNull(rs.Fields(6).Value) Then modGlobalparameter.MDetailC.strFactureNo = rs.Fields(6).Value
            If Not IsDBNull(rs.Fields(7).Value) Then modGlobalparameter.MDetailC.strDocName = rs.Fields(7).Value
            If Not IsDBNull(rs.Fields(8).Value) Then modGlobalparameter.MDetailC.strPName = rs.Fields(8).Value
            If Not IsDBNull(rs.Fields(9).Value) Then modGlobalparameter.MDetailC.strRemark = rs.Fields(9).Value
            If Not IsDBNull(rs.Fields("ProKind").Value) Then modGlobalparameter.MDetailC.strProKind = rs.Fields("ProKind").Value
            If Not IsDBNull(rs.Fields("MQuality").Value) Then modGlobalparameter.MDetailC.strMQuality = rs.Fields("MQuality").Value
            If Not IsDBNull(rs.Fields("CPayKind").Value) Then modGlobalparameter.MDetailC.strCPayKind = rs.Fields("CPayKind").Value
            If Not IsDBNull(rs.Fields("Material").Value) Then modGlobalparameter.MDetailC.strFnoMaterial = rs.Fields("Material").Value
            modGlobalparameter.MDetailC.datGDate = rs.Fields(10).Value
            modGlobalparameter.MDetailC.strCustomNum = rs.Fields(11).Value
            If Not IsDBNull(rs.Fields("HID").Value) Then intTP = rs.Fields("HID").Value
        End If
        rs.Close()

        ' The LastYear subquery spans every tooth kind of the order, so each row carries the same
        ' aggregated value.
        strSql = "select ToothKind,TPosition,IsCard,Color,MDetail.Material,isnull(product.Remark,'')" _
        & ",(Select " & strPayNo & "(LastYear) from Product Where Name in(Select ToothKind from MDetail where MID =" & lngMID & ") ) LastYear from MDetail,product " _
        & " where MDetail.ToothKind=product.Name and MID=" & lngMID _
        & " and TPosition>10 and TPosition<70"
        ' Products listed in ProductNotCard for this clinic are left out. With no clinic found the
        ' filter uses HID 0.
        strSql = strSql & " and product.id not in (Select PID from ProductNotCard Where HID =" & intTP & ") "

        ' strToothKind goes raw inside IN (...), so it must already be a quoted, comma-separated
        ' list.
        If strToothKind <> "" Then
            strSql = strSql & " and ToothKind in (" & strToothKind & ") "
        End If
        ' Grouping removes exact duplicate rows, and ordering by ToothKind keeps each kind's rows
        ' together, which the kind-change logic in the loop relies on.
        strSql = strSql & " group by ToothKind,TPosition,IsCard,Color,MDetail.Material,isnull(product.Remark,'')  order by ToothKind,TPosition"
        VLastKind = ""
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            strToothKInds = rs.Fields(0).Value
            For intI = 0 To rs.RecordCount - 1
                intFirstItem = 0
                If Not IsDBNull(rs.Fields(0).Value) Then
                    ' On a change of tooth kind, the positions gathered for the previous kind are
                    ' stored as a pair with it, with the leading comma stripped. For example, rows
                    ' (A,11),(A,12),(B,21) give listTKindP A,B and listTPos "11,12","21".
                    If strToothKInds <> rs.Fields(0).Value Then '不同的牙位
                        If strTPs <> "" Then
                            If strTPs.Substring(0, 1) = "," Then strTPs = strTPs.Substring(1, strTPs.Length - 1)
                        End If
                        modGlobalparameter.MDetailC.listTKindP.Add(strToothKInds)
                        modGlobalparameter.MDetailC.listTPos.Add(strTPs)
                        strTPs = ""
                        strToothKInds = rs.Fields(0).Value
                        If intFirstItem = 0 Then

                            strTPs = strTPs & "," & rs.Fields(1).Value
                            ' A position is added to strAllTPos only when the string does not
                            ' already contain it. VLastKind then restarts from this position.
                            If modGlobalparameter.MDetailC.strAllTPos.IndexOf(rs.Fields(1).Value) < 0 Then modGlobalparameter.MDetailC.strAllTPos = modGlobalparameter.MDetailC.strAllTPos & "," & rs.Fields(1).Value
                        End If
                        VLastKind = rs.Fields(1).Value
                    Else
                        If intFirstItem = 0 Then
                            strTPs = strTPs & "," & rs.Fields(1).Value
                            ' Within one tooth kind, a position is also added again when VLastKind
                            ' already holds it, so repeated rows of a kind can repeat a position
                            ' in strAllTPos.
                            If VLastKind.IndexOf(rs.Fields(1).Value) >= 0 Or modGlobalparameter.MDetailC.strAllTPos.IndexOf(rs.Fields(1).Value) < 0 Then modGlobalparameter.MDetailC.strAllTPos = modGlobalparameter.MDetailC.strAllTPos & "," & rs.Fields(1).Value
                        End If
                        VLastKind = VLastKind & rs.Fields(1).Value & ","

                    End If
                    If Not IsDBNull(rs.Fields("IsCard").Value) Then intFirstItem = rs.Fields("IsCard").Value Else intFirstItem = 0
                End If
                'MID,ToothKind,TPosition,IsCard,Color,Material,Remark
                If Not IsDBNull(rs.Fields("Color").Value) Then
                    ' Colours and materials are kept only once each and only when non-empty. They
                    ' are joined later with lstToStr.
                    If MColor.IndexOf(rs.Fields("Color").Value) < 0 And rs.Fields("Color").Value <> "" Then MColor.Add(rs.Fields("Color").Value)
                End If

                If Not IsDBNull(rs.Fields("Material").Value) Then
                    If MMaterial.IndexOf(rs.Fields("Material").Value) < 0 And rs.Fields("Material").Value <> "" Then MMaterial.Add(rs.Fields("Material").Value)
                End If

                If rs.Fields(5).Value <> "" Then
                    If MDRemark.IndexOf(rs.Fields(5).Value) < 0 Then
                        MDRemark.Add(rs.Fields(5).Value)
                    End If
                End If
                ' The last non-empty LastYear read wins. Because the value is the same on every
                ' row, this only needs one row to carry it.
                If rs.Fields("LastYear").Value.ToString().Trim() <> "" Then
                    modGlobalparameter.MDetailC.strLastDay = rs.Fields("LastYear").Value
                End If

                rs.MoveNext()

            Next
            If strTPs <> "" Then
                If strTPs.Substring(0, 1) = "," Then strTPs = strTPs.Substring(1, strTPs.Length - 1)
            End If

            ' The final kind has no following change of kind, so its pair is added here after the
            ' loop.
            modGlobalparameter.MDetailC.listTKindP.Add(strToothKInds)
            modGlobalparameter.MDetailC.listTPos.Add(strTPs)
            If modGlobalparameter.MDetailC.strAllTPos <> "" Then
                If modGlobalparameter.MDetailC.strAllTPos.Substring(0, 1) = "," Then modGlobalparameter.MDetailC.strAllTPos = modGlobalparameter.MDetailC.strAllTPos.Substring(1, modGlobalparameter.MDetailC.strAllTPos.Length - 1)
            End If
        Else
            ' When no detail row matches, MDetailC is rebuilt empty. The header fields read above
            ' are discarded and no annex is read.
            modGlobalparameter.MDetailC = New modGlobalparameter.MDetailContent
            modGlobalparameter.MDetailC.listTPos = New System.Collections.ArrayList
            modGlobalparameter.MDetailC.listTKindP = New System.Collections.ArrayList
            modGlobalparameter.MDetailC.datFDate = Now
            modGlobalparameter.MDetailC.strColor = ""
            modGlobalparameter.MDetailC.strAllTPos = ""
            modGlobalparameter.MDetailC.strMaterial = ""
            modGlobalparameter.MDetailC.strMDRemark = ""
            modGlobalparameter.MDetailC.strCPayKind = ""
            modGlobalparameter.MDetailC.strMQuality = ""
            modGlobalparameter.MDetailC.strCPayKind = ""
            modGlobalparameter.MDetailC.strFnoMaterial = ""
            modGlobalparameter.MDetailC.strLastDay = ""
            rs.Close()
            Exit Function

        End If
        rs.Close()

        ' Distinct product remarks are joined with commas in first-seen order.
        For intI = 0 To MDRemark.Count - 1

            If modGlobalparameter.MDetailC.strMDRemark = "" Then
                modGlobalparameter.MDetailC.strMDRemark = MDRemark.Item(intI)
            Else
                modGlobalparameter.MDetailC.strMDRemark = modGlobalparameter.MDetailC.strMDRemark & "," & MDRemark.Item(intI)
            End If
        Next intI
        modGlobalparameter.MDetailC.strColor = lstToStr(MColor)
        modGlobalparameter.MDetailC.strMaterial = lstToStr(MMaterial)
        modGlobalparameter.MDetailC.strAnnex = GetFirstRecord("select Annex from mannex where MID=" & lngMID, 0, 1)

        ' Any non-zero intPic clears the image; the value 1 and other values are treated alike.
        If intPic <> 0 Then
            If intPic = 1 Then
            Else
            End If
            modGlobalparameter.MDetailC.img = Nothing
        End If

    End Function

    ''' <summary>
    ''' Runs only for an order whose TryState is positive and when the TryMSet setting is "1". It
    ''' marks the order's remark with the frame text once and opens a try-in frame record unless one
    ''' is still out.
    ''' </summary>
    Public Sub SaveTryShelf(intID As Integer)
        Dim intTryID As Integer = 0
        Dim rs As New ADODB.Recordset
        Dim strB As String
        strB = "select TryState,Remark from Mechanic where ID =" & intID
        rs.Open(strB, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        strB = ""
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then intTryID = rs.Fields(0).Value
            If Not IsDBNull(rs.Fields(1).Value) Then strB = rs.Fields(1).Value
        End If
        rs.Close()
        ' A missing Mechanic row leaves intTryID at 0, so the sub returns here.
        If intTryID <= 0 Then Exit Sub

        If GetFirstRecord("select Value1 from SystemSet where Kind ='TryMSet'", 0, 0) <> "1" Then Exit Sub
        '统回的要求
        '1,盒子还回时自动添加购【公司颌架】
        If strB.IndexOf("公司颌架") < 0 Then executeSQL("update Mechanic set Remark=IsNull(Remark,'')+'公司颌架' where ID=" & intID)
        '2,要求试戴完后返回前，不能再发送试戴
        Dim intNum As Integer = 0
        ' A row with a null BackTime means the frame from an earlier try-in has not come back. By
        ' this point the remark has already been updated, whatever the user answers.
        intNum = countKind("select ID from MTryShelf where MID=" & intID & " and BackTime is null")
        If intNum > 0 Then
            ' Answering Yes continues without adding a new MTryShelf row, because the insert
            ' happens only when no frame is outstanding.
            If MsgBox("当前订单上次试戴时，颌架尚未返回，是否继续待颌架试戴？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Else
            ' The send time is server time and the sender is the current user; IsRemind starts at
            ' 0.
            executeSQL("insert into MTryShelf (MID,SendTime,SendPerson,IsRemind) Values (" & intID & ",getdate(),'" & Replace(gUserName, "'", "''") & "',0)")
        End If
    End Sub

    ''' <summary>
    ''' Writes one OperatLog row stamped with the current user, department and server time. HID
    ''' defaults to 0.
    ''' </summary>
    Public Sub SaveOperatLog(strInterface As String, strOKind As String, strOContent As String, Optional intHID As Integer = 0)
        Dim strA As String
        ' Any exception is caught and ignored, and the result of executeSQL is not checked, so a
        ' failed log write never reaches the caller.
        Try
            strA = ""
            strA = "insert into OperatLog (EName,Dept,InterFace,Kind,Content,OTime,HID) values ('" & Replace(gUserName, "'", "''") & "','" & Replace(gUserDept, "'", "''") & "','" & Replace(strInterface, "'", "''") & "','" & Replace(strOKind, "'", "''") & "','" & Replace(strOContent, "'", "''") & "',getdate() ," & intHID & ")"
            executeSQL(strA)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Str is appended raw after the MID filter, so it must be empty or a clause starting with "
    ''' and".
    ''' </summary>
    Public Function MtoothKind(MID As Integer, Optional Str As String = "") As String
        Dim st As String = ""
        st = "select distinct ToothKind from MDetail where MID=" & MID & Str & ""
        MtoothKind = GetFirstRecord(st, 0, 1)
    End Function




    ''' <summary>
    ''' Builds a comma list of the order's tooth positions, ordered by tooth kind. Str is appended
    ''' raw, as in MtoothKind.
    ''' </summary>
    Public Function MPos(MID As Integer, Optional Str As String = "") As String
        Dim st As String = ""
        Dim MData As New DataTable
        Dim i As Integer = 0
        Dim MP As String = ""
        Dim strpos As New ArrayList
        Dim Num1 As New ArrayList
        Dim Num As Integer = 0
        st = "select ToothKind ,TPosition from MDetail where MID=" & MID & Str & " order by ToothKind"
        MData = DataS(st)
        For i = 0 To MData.Rows.Count - 1
            ' strpos and Num1 stay index-aligned. Num1 holds the tooth kind that first claimed
            ' each position.
            Num = strpos.IndexOf(MData.Rows(i)("TPosition"))
            ' A new position is kept. A repeated position is kept again only under the kind that
            ' first claimed it, and it is skipped under any other kind. For example,
            ' (A,11),(A,11),(B,11),(B,12) gives "11,11,12".
            If Num < 0 Then

            ElseIf Num >= 0 And Num1(Num) = MData.Rows(i)("ToothKind") Then


            Else
                Continue For
            End If
            MP = MP + (MData.Rows(i)("TPosition") & ",")
            strpos.Add(MData.Rows(i)("TPosition"))
            Num1.Add(MData.Rows(i)("ToothKind"))
        Next
        ' Removes the trailing comma. When there are no rows the result is "".
        If MP.Length > 1 Then
            MP = MP.Substring(0, MP.Length - 1)
        End If
        Return MP
    End Function



End Module
