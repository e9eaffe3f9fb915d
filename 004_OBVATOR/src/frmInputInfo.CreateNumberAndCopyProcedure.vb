' Builds and reserves a new order number for the order on this form, and copies the procedure rows
' of one order to another. The number is the hospital's area code, a two-digit year, a two-digit
' month, then one segment per product category found in listDetail, such as K4-C2. Each segment
' counts on from the latest matching number in the same area this month. Numbering reads the
' Hospital, Product and Mechanic tables through GetFirstRecord and the shared cnnGlobal
' connection, then inserts a placeholder Mechanic row inside a transaction so that later numbering
' calls see the reserved number. The copy runs a single INSERT ... SELECT through executeSQL.
#Region " Imports "
Imports WinApi.User32

Imports Microsoft
Imports Microsoft.Office.Interop

#End Region

#Region " frmType "

'--------------------------------------------------------------------------------
Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

#Region "根据地区生成订单号"
    ''' <summary>
    ''' Returns True and fills txtID only when a number was built and reserved. Every failure shows
    ''' a message and returns False. An empty listDetail falls through to End Function, which
    ''' returns the Boolean default False.
    ''' </summary>
    Private Function CreateNumber() As Boolean
        If listDetail.Count = 0 Then
            MsgBox("请输入明细！")
        Else
            '显示订单号前缀
            Dim strID As String
            strID = ""
            Dim ProductTypeNamber As String
            ProductTypeNamber = ""
            Dim iTypeNumber As Integer
            iTypeNumber = 0
            Dim rs As ADODB.Recordset 'RecordSet
            rs = New ADODB.Recordset
            ' Quotes in the hospital name are doubled so the literal stays valid SQL. An empty
            ' result means the hospital has no area code, and numbering stops.
            strID = GetFirstRecord("select AreaCode from Hospital where Name='" & Replace(cboHName.Text, "'", "''") & "'", 0, 0)
            If strID = "" Then
                MsgBox("医院【" & cboHName.Text & "】没有定义地区简拼，生成订单号出错，请先定义医院地区简拼！", MsgBoxStyle.Information, "温馨提示")
                Return False
            Else
                ' Substring(2, 2) keeps the last two digits of the four-digit year. A single-digit
                ' month is padded, so month 3 appends 03.
                strID += Now().Year.ToString().Substring(2, 2)
                If Now().Month.ToString().Length > 1 Then
                    strID &= Now().Month
                Else
                    strID &= "0" & Now().Month
                End If
                '最终订单号中的大类集合
                Dim PTypeArray As New ArrayList
                '订单中取得的大类集合
                Dim NewArrayList As New ArrayList
                Dim Pname As New ArrayList
                Dim strKind As String
                strKind = ""
                ' This is a fixed category order: segments always appear as K, C, G, J, W, Y,
                ' whatever order the details were entered in.
                PTypeArray.Add("K")
                PTypeArray.Add("C")
                PTypeArray.Add("G")
                PTypeArray.Add("J")
                PTypeArray.Add("W")
                PTypeArray.Add("Y")
                For i As Integer = 0 To listDetail.Count - 1
                    MContent = listDetail(i)
                    Pname.Add(MContent.strPName)
                    ' Only products not marked invalid are looked up. Pname and NewArrayList are
                    ' filled in step, so an index in one matches the other.
                    strKind = GetFirstRecord("select Top 1 ShortKind from Product where Name='" & Replace(MContent.strPName, "'", "''") & "' AND IsInvalid <> 1", 0, 0)
                    If strKind.Trim() = "" Then
                        MsgBox("产品【" & MContent.strPName & "】没有定义大类简拼，生成订单号出错，请先定义大类简拼！", MsgBoxStyle.Information, "温馨提示")
                        Return False
                    End If
                    NewArrayList.Add(strKind)
                Next
                ' Walking backwards lets RemoveAt drop categories that no detail uses without
                ' shifting the ones still to be visited. A category outside these six is never
                ' kept, so it adds no segment.
                For i As Integer = PTypeArray.Count - 1 To 0 Step -1
                    If NewArrayList.IndexOf(PTypeArray(i)) < 0 Then
                        PTypeArray.RemoveAt(i)
                    End If
                Next
                For i As Integer = 0 To PTypeArray.Count - 1
                    rs = New ADODB.Recordset
                    Dim strsql As String = ""
                    strKind = PTypeArray(i)
                    ' Finds the newest (highest ID) order that is not old and has Finished below
                    ' 4, entered this month in the same area, whose number starts with the prefix
                    ' and contains the category letter after it. IDcount is NULL when there is
                    ' none.
                    strsql = "Select '" & strKind & "' ShortKind," & _
                    "(Select Factureno  From Mechanic  where ID =(select max(ID)  from Mechanic where IsOld=0 and Area='" & Replace(txtArea.Text, "'", "''") & "' AND Finished < 4  and CONVERT(varchar(7),InputDate,120)= CONVERT(VARCHAR(7),GETDATE(),120) and factureno like '" & strID & "%' and replace(FactureNo,'" & strID & "','') like '%" & strKind & "%') ) IDcount "

                    rs.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rs.RecordCount > 0 Then
                        If IsDBNull(rs.Fields("ShortKind").Value) Then
                            MsgBox("产品【" & Pname(NewArrayList.IndexOf(strKind)) & "】没有定义大类简拼，生成订单号出错，请先定义大类简拼！", MsgBoxStyle.Information, "温馨提示")
                            rs.Close()
                            Return False
                        Else
                            If ProductTypeNamber.IndexOf(rs.Fields("ShortKind").Value) < 0 Then
                                ' With no earlier number for this category, the count starts at 1,
                                ' giving a segment such as K1. Later segments are joined with a
                                ' hyphen.
                                If IsDBNull(rs.Fields("IDcount").Value) Then
                                    If ProductTypeNamber = "" Then
                                        ProductTypeNamber = rs.Fields("ShortKind").Value & 1
                                    Else
                                        ProductTypeNamber = ProductTypeNamber + "-" & rs.Fields("ShortKind").Value & 1
                                    End If
                                Else
                                    If ProductTypeNamber = "" Then
                                        Dim IDstr As String
                                        Dim Idcount() As String
                                        IDstr = rs.Fields("IDcount").Value
                                        IDstr = IDstr.Replace(strID, "")
                                        ' The count is the digits between the category letter and
                                        ' the next hyphen. If the earlier number, with its prefix
                                        ' stripped, is K3-C1 and the category is C, the text after
                                        ' C is 1. Because + binds tighter than &, the 1 is
                                        ' incremented before concatenation, so the segment becomes
                                        ' C2.
                                        Dim strAfterKind As String = IDstr.Substring(IDstr.IndexOf(rs.Fields("ShortKind").Value) + CStr(rs.Fields("ShortKind").Value).Length)
                                        Idcount = strAfterKind.Split("-")
                                        ProductTypeNamber = rs.Fields("ShortKind").Value & CInt(Idcount(0)) + 1
                                    Else
                                        Dim IDstr As String
                                        Dim Idcount() As String
                                        IDstr = rs.Fields("IDcount").Value
                                        IDstr = IDstr.Replace(strID, "")
                                        ' Parsing is the same as in the first-segment branch; only
                                        ' the hyphen join differs.
                                        Dim strAfterKind As String = IDstr.Substring(IDstr.IndexOf(rs.Fields("ShortKind").Value) + CStr(rs.Fields("ShortKind").Value).Length)
                                        Idcount = strAfterKind.Split("-")
                                        ProductTypeNamber = ProductTypeNamber + "-" & rs.Fields("ShortKind").Value & CInt(Idcount(0)) + 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                    rs.Close()
                Next

                Try
                    ' The duplicate check and the placeholder insert share one transaction, so
                    ' both are committed or undone together.
                    cnnGlobal.BeginTrans()
                    Dim strSQL As String
                    strSQL = "select FactureNo,id,InPutDate,IsPersonal,NeedSend,Finished  from Mechanic where FactureNo='" & Replace(strID & ProductTypeNamber, "'", "''") & "'"
                    rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    ' A clash with an existing order number is not retried. txtID is cleared so
                    ' the user types a number instead.
                    If rs.RecordCount > 0 Then
                        rs.Close()
                        cnnGlobal.RollbackTrans()
                        txtID.Text = ""
                        MsgBox("生成订单号失败请手动输入订单号！")
                        Return False
                    Else
                        ' The placeholder row has Finished 0 and this month's InPutDate, so it
                        ' matches the lookup above and the next call counts on from it.
                        rs.AddNew()
                        rs.Fields("FactureNO").Value = Trim(strID & ProductTypeNamber)
                        rs.Fields("InPutDate").Value = Now()
                        rs.Fields("NeedSend").Value = 0
                        rs.Fields("Finished").Value = 0
                        rs.Update()
                        rs.Close()
                        cnnGlobal.CommitTrans()
                    End If
                Catch ex As Exception
                    ' The recordset is closed only if it is still open, so a failure before or
                    ' after Open does not raise a second error during rollback.
                    If (rs.State And ADODB.ObjectStateEnum.adStateOpen) = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
                    cnnGlobal.RollbackTrans()
                    txtID.Text = ""
                    MsgBox(ex.Message)
                    Return False
                End Try

                txtID.Text = strID & ProductTypeNamber
                Return True
            End If
        End If
    End Function
#End Region

#Region "复制旧的订单工序到新的订单"
    ''' <summary>
    ''' 复制旧的订单工序到新的订单
    ''' </summary>
    ''' <param name="OldMID">旧的订单号</param>
    ''' <remarks></remarks>
    Private Sub SaveOldProcedureToNew(ByVal OldMID As Integer, ByVal NewMID As Integer)
        Dim strSQL As String = ""
        Dim iIsFinished As Int16 = 0
        ' strFValue10 must convert to an integer, or CInt throws. A value of 0 marks the copied
        ' steps with IsFinished 2 and isAgain 0; any other value gives IsFinished 0 and isAgain 1.
        If CInt(strFValue10) = 0 Then
            iIsFinished = 2
        End If
        strSQL = "   insert into MProcedure (MID,DName,EName,OTime,STime,ETime,FTime,OName,Remark,IsFinished,Assessor,Accepter,IsRedo,DProcedure,UpOrDown,PTime,isAgain) "
        ' Every procedure row of OldMID is copied with its other columns unchanged. The IDs are
        ' concatenated as numbers, so they need no quoting.
        strSQL += "( SELECT " & NewMID & ",DName,EName,OTime,STime,ETime,FTime,OName,Remark," & iIsFinished & ",Assessor,Accepter,IsRedo,DProcedure,UpOrDown,PTime,'" & IIf(iIsFinished = 0, "1", "0") & "'  " & _
                    " FROM MProcedure Where MID =" & OldMID & " )"
        If strSQL <> "" Then
            executeSQL(strSQL)
        End If
    End Sub
#End Region

End Class

#End Region
