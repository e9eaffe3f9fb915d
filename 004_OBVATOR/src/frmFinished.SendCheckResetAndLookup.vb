' Records selected orders into a send-and-check batch, resets the result grid, and looks up an
' order by its facture number. SaveSend reads the order IDs gathered in listID, or one passed ID.
' It numbers a new SendCheck header from today's prefix plus a three-digit sequence, then writes
' the header and one SendCheckDetail row per order inside one transaction on cnnGlobal. clsResult
' empties listID, reapplies saved or default widths to the msgResult columns and leaves the grid
' with one blank data row. SearchFInfo turns a facture number into a Mechanic ID, asking the user
' to choose when several match, and hands it to SearchByID.
Partial Public Class frmFinished
    Inherits System.Windows.Forms.Form

    Private Sub SaveSend(Optional ByVal intMID As Integer = 0)
        ' Nothing is saved when listID is empty, even when intMID names a single order.
        If listID.Count <= 0 Then
            Exit Sub
        End If
        Dim listIDS As New ArrayList
        Dim i As Integer
        If intMID > 0 Then
            listIDS.Add(intMID)
        Else
            ' listIDS now refers to the same ArrayList as listID rather than a copy, so the loops
            ' below read the form's current selection.
            listIDS = listID
        End If
        Dim strSendNo As String
        Dim strInfo As String
        Dim strSNO As String = "000"
        ' The prefix is the two-digit year, then the month padded to two digits, then the day;
        ' ordering by the numeric cast finds today's highest number so the new one follows it.
        strSendNo = GetFirstRecord("select top 1 SendNo from SendCheck where SendNo like '" + Now.Year.ToString().Substring(2, 2) + "00".Substring(0, 2 - Now.Month.ToString().Length) + Now.Month.ToString() + Now.Day.ToString() + "%' order by cast(SendNo as int) desc", 0, 0)
        If strSendNo = "" Then
            strSendNo = Now.Year.ToString().Substring(2, 2) + "00".Substring(0, 2 - Now.Month.ToString().Length) + Now.Month.ToString() + Now.Day.ToString() + "001"
        Else
            ' Stripping the prefix leaves the sequence, so a latest number ending in 007 gives 8;
            ' the next line pads it back with zeros taken from strSNO, turning 8 into 008 and 12
            ' into 012.
            Dim iNO As Integer = CInt(strSendNo.Replace((Now.Year.ToString().Substring(2, 2) + "00".Substring(0, 2 - Now.Month.ToString().Length) + Now.Month.ToString() + Now.Day.ToString()), "")) + 1
            strSendNo = Now.Year.ToString().Substring(2, 2) + "00".Substring(0, 2 - Now.Month.ToString().Length) + Now.Month.ToString() + Now.Day.ToString() + strSNO.Substring(0, 3 - iNO.ToString().Length) & iNO
        End If
        Dim rs As New ADODB.Recordset
        Dim strID As Integer = 0
        Dim sMultiple As String = ""
        Dim blnRedo As Boolean = False
        ' A single order that already has a detail row is refused outright, while a batch may be
        ' re-recorded after the user confirms.
        If intMID > 0 Then
            If GetFirstRecord("select ID from SendCheckDetail where MID=" & intMID, 1, 0) > 0 Then
                MsgBox("当前订单已经存在于发货结算表。")
                Exit Sub
            End If
        Else
            ' The IDs are joined with commas for the IN lists used by the existence check here and
            ' by the redo delete inside the transaction.
            For i = 0 To listIDS.Count - 1
                If sMultiple = "" Then
                    sMultiple = listIDS(i)
                Else
                    sMultiple = sMultiple & "," & listIDS(i)
                End If
            Next
            If GetFirstRecord("select count(ID) from SendCheckDetail where MID in (" + sMultiple + ")", 1, 0) > 0 Then
                If MsgBox("当前订单已经存在于发货结算表，是否再次记录，这样会删除掉上次的信息。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                Else
                    blnRedo = True
                End If
            End If
        End If

        Try
            cnnGlobal.BeginTrans()
            ' The number was computed before the transaction began, so this lookup catches a
            ' header saved with the same number in the meantime; the recordset stays open to add
            ' the new header.
            strInfo = "select ID,SendNo,SendDate,SendPerson,CheckDate,CheckPerson,CheckState from SendCheck where SendNo='" + strSendNo + "'"
            rs.Open(strInfo, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.RecordCount > 0 Then
                MsgBox("生成送货单号重复！", MsgBoxStyle.Information, "温馨提示")
                rs.Close()
                cnnGlobal.RollbackTrans()
                Exit Sub
            End If
            ' A confirmed re-record deletes the previous details here, inside the transaction, so a
            ' rollback brings them back. The second delete drops any header left with no detail rows.
            If blnRedo Then
                executeSQL("delete from SendCheckDetail where mid in (" + sMultiple + ")")
                executeSQL("delete from SendCheck where id not in (select SCID from SendCheckDetail)")
            End If

            ' The header starts unchecked, with no check date, an empty checker and state 1.
            rs.AddNew()
            rs.Fields("SendNo").Value = strSendNo
            rs.Fields("SendDate").Value = Now
            rs.Fields("SendPerson").Value = gUserName
            rs.Fields("CheckDate").Value = DBNull.Value
            rs.Fields("CheckPerson").Value = ""
            rs.Fields("CheckState").Value = 1
            rs.Update()
            ' The ID is read back after Update so that every detail row can point to this header
            ' through SCID.
            strID = rs.Fields("ID").Value
            rs.Close()

            ' Filtering by the new SCID opens an empty, updatable recordset that is used only to
            ' append detail rows.
            strInfo = "select SCID,MID,Money,CMoney,IsDiscount from SendCheckDetail where SCID=" & strID
            rs.Open(strInfo, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            For i = 0 To listIDS.Count - 1
                ' IDs that are zero or negative are skipped and get no detail row.
                If listIDS(i) > 0 Then
                    rs.AddNew()
                    rs.Fields("SCID").Value = strID
                    rs.Fields("MID").Value = listIDS(i)
                    ' CMoney is the order's sub value from Mechanic; only when it is nonzero is
                    ' Money computed as the order's summed Mdetail prices plus its summed
                    ' BInMaterial msub, otherwise Money is 0.
                    rs.Fields("CMoney").Value = GetFirstRecord("select sub from Mechanic where id=" & listIDS(i), 1, 0)
                    If rs.Fields("CMoney").Value <> 0 Then
                        rs.Fields("Money").Value = GetFirstRecord("select (select sum(Price) from Mdetail where MID=" & listIDS(i) & ")+(select isnull(sum(msub),0)from BInMaterial where MID=" & listIDS(i) & ")", 1, 0)
                    Else
                        rs.Fields("Money").Value = 0
                    End If
                    rs.Fields("IsDiscount").Value = 0
                    rs.Update()
                End If
            Next
            rs.Close()

            cnnGlobal.CommitTrans()
        Catch ex As Exception
            ' Any failure while writing the header or details is rolled back and shown.
            cnnGlobal.RollbackTrans()
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the selection and rebuilds the grid layout: default widths are set first, then each
    ''' column takes its entry from listColsWidth unless that entry is negative.
    ''' </summary>
    Private Function clsResult()
        listID.Clear()
        msgResult.set_ColWidth(0, 0)

        getColsWidth()
        ' Padding with -1 keeps indexes 0 to 17 readable, and -1 means keep the default width.
        While listColsWidth.Count < 18
            listColsWidth.Add(-1)
        End While

        msgResult.set_ColWidth(0, 0)
        msgResult.set_ColWidth(1, 990) '序号 
        msgResult.set_ColWidth(2, 1620) '单号
        msgResult.set_ColWidth(3, 800) '业务员
        msgResult.set_ColWidth(4, 800) '加工商
        msgResult.set_ColWidth(5, 900) '客户
        msgResult.set_ColWidth(6, 1350) '放单时间
        msgResult.set_ColWidth(7, 1710) '出货时间
        msgResult.set_ColWidth(8, 1710) '收到退件时间
        msgResult.set_ColWidth(9, 450) '等级
        msgResult.set_ColWidth(10, 720) '是否投保
        msgResult.set_ColWidth(11, 810) '保险费用
        msgResult.set_ColWidth(12, 810) '杀菌费
        msgResult.set_ColWidth(13, 810) '发票金额
        msgResult.set_ColWidth(14, 810) '加工金额
        msgResult.set_ColWidth(15, 810) '用户姓名
        msgResult.set_ColWidth(16, 810) '百分比收款
        msgResult.set_ColWidth(17, 810) '退件

        ' Example: if listColsWidth starts with 0, 1200, -1, then column 0 stays hidden, column 1
        ' becomes 1200 and column 2 falls back to 1620; for columns 3 and 4 a negative entry gives
        ' 900, not the 800 set above.
        If CInt(listColsWidth(0)) < 0 Then
            msgResult.set_ColWidth(0, 0)
        Else
            msgResult.set_ColWidth(0, listColsWidth(0))
        End If
        If CInt(listColsWidth(1)) < 0 Then
            msgResult.set_ColWidth(1, 990) '序号 
        Else
            msgResult.set_ColWidth(1, listColsWidth(1))
        End If
        If CInt(listColsWidth(2)) < 0 Then
            msgResult.set_ColWidth(2, 1620) '单号
        Else
            msgResult.set_ColWidth(2, listColsWidth(2))
        End If
        If CInt(listColsWidth(3)) < 0 Then
            msgResult.set_ColWidth(3, 900) '业务员
        Else
            msgResult.set_ColWidth(3, listColsWidth(3))
        End If
        If CInt(listColsWidth(4)) < 0 Then
            msgResult.set_ColWidth(4, 900) '加工商
        Else
            msgResult.set_ColWidth(4, listColsWidth(4))
        End If
        If CInt(listColsWidth(5)) < 0 Then
            msgResult.set_ColWidth(5, 900) '客户
        Else
            msgResult.set_ColWidth(5, listColsWidth(5))
        End If

        If CInt(listColsWidth(6)) < 0 Then
            msgResult.set_ColWidth(6, 1350) '放单时间
        Else
            msgResult.set_ColWidth(6, listColsWidth(6))
        End If
        If CInt(listColsWidth(7)) < 0 Then
            msgResult.set_ColWidth(7, 1710) '出货时间
        Else
            msgResult.set_ColWidth(7, listColsWidth(7))
        End If
        If CInt(listColsWidth(8)) < 0 Then
            msgResult.set_ColWidth(8, 1710) '收到退件时间
        Else
            msgResult.set_ColWidth(8, listColsWidth(8))
        End If
        If CInt(listColsWidth(9)) < 0 Then
            msgResult.set_ColWidth(9, 450) '等级
        Else
            msgResult.set_ColWidth(9, listColsWidth(9))
        End If

        If listColsWidth.Count < 11 Then
            Exit Function
        End If
        If CInt(listColsWidth(10)) < 0 Then
            msgResult.set_ColWidth(10, 720) '是否投保
        Else
            msgResult.set_ColWidth(10, listColsWidth(10))
        End If

        If listColsWidth.Count < 12 Then
            Exit Function
        End If
        If CInt(listColsWidth(11)) < 0 Then
            msgResult.set_ColWidth(11, 810) '保险费用
        Else
            msgResult.set_ColWidth(11, listColsWidth(11))
        End If


        If listColsWidth.Count < 13 Then
            Exit Function
        End If
        If CInt(listColsWidth(12)) < 0 Then
            msgResult.set_ColWidth(12, 810) '杀菌费
        Else
            msgResult.set_ColWidth(12, listColsWidth(12))
        End If

        If listColsWidth.Count < 14 Then
            Exit Function
        End If
        If CInt(listColsWidth(13)) < 0 Then
            msgResult.set_ColWidth(13, 810) '计算工资
        Else
            msgResult.set_ColWidth(13, listColsWidth(13))
        End If

        If listColsWidth.Count < 15 Then
            Exit Function
        End If
        If CInt(listColsWidth(14)) < 0 Then
            msgResult.set_ColWidth(14, 810) '用户姓名
        Else
            msgResult.set_ColWidth(14, listColsWidth(14))
        End If


        If listColsWidth.Count < 16 Then
            Exit Function
        End If
        If CInt(listColsWidth(15)) < 0 Then
            msgResult.set_ColWidth(15, 810) '用户姓名
        Else
            msgResult.set_ColWidth(15, listColsWidth(15))
        End If

        If listColsWidth.Count < 17 Then
            Exit Function
        End If
        If CInt(listColsWidth(16)) < 0 Then
            msgResult.set_ColWidth(16, 810) '百分比收款
        Else
            msgResult.set_ColWidth(16, listColsWidth(16))
        End If

        If listColsWidth.Count < 18 Then
            Exit Function
        End If
        If CInt(listColsWidth(17)) < 0 Then
            msgResult.set_ColWidth(17, 810) '百分比收款
        Else
            msgResult.set_ColWidth(17, listColsWidth(17))
        End If


        ' Cutting the grid back to its header row and adding one blank row of height 400 clears
        ' the previous results.
        msgResult.Rows = 1
        msgResult.AddItem("")
        msgResult.set_RowHeight(msgResult.Rows - 1, 400)

        ' The AM/PM combo is synced to the send time picker, and strSaveToProce is reloaded from
        ' the AutoShowProDetail system setting.
        cboSendTT.SelectedIndex = setAmPm(dtpSendTime.Value)
        strSaveToProce = GetFirstRecord("select Value2 from SystemSet where Kind='AutoShowProDetail'", 0, 0)

        ' The character at index 28 of the user's permission string controls columns 10 and 11; a
        ' 0 there hides both by setting their width to zero, which overrides any saved width.
        If gUserPurview.Substring(28, 1) = "0" Then
            msgResult.set_ColWidth(10, 0)
            msgResult.set_ColWidth(11, 0)
        End If
    End Function

    ''' <summary>
    ''' Resolves a facture number to one Mechanic ID, loads that order through SearchByID and
    ''' returns the ID as a string; blank input or no match returns an empty string.
    ''' </summary>
    Private Function SearchFInfo(ByVal strFNo As String) As String
        Dim n As Integer = 0
        Dim nStr As String = ""
        Dim str As String
        Dim dt As New DataTable
        Dim list As New ArrayList
        ' listMsgRows is cleared on every call, even when the input is blank.
        listMsgRows.Clear()
        If Trim(strFNo) = "" Then
            Return ""
        End If
        ' Doubling single quotes keeps a facture number that contains an apostrophe inside the SQL
        ' literal.
        str = "select ID,Finished from Mechanic where FactureNO='" + Trim(strFNo).Replace("'", "''") + "'"
        dt = DataS(str)
        If dt.Rows.Count = 1 Then
            nStr = dt.Rows(0).Item(0)
        ElseIf dt.Rows.Count > 1 Then
            ' With several matches, only rows whose Finished is 0 or 4 count as candidates;
            ' exactly one candidate is taken directly, while none or several open frmSelectNO so
            ' the user can pick.
            For n = 0 To dt.Rows.Count - 1
                If dt.Rows(n).Item("Finished") = 0 Or dt.Rows(n).Item("Finished") = 4 Then
                    list.Add(dt.Rows(n).Item("ID"))
                End If
            Next
            If list.Count = 1 Then
                nStr = list.Item(0)
            Else
                Dim f As New frmSelectNO
                f.strFNO = Trim(strFNo)
                f.ShowDialog()
                ' An intResult of 0 leaves without searching, so the function returns Nothing
                ' rather than an empty string.
                If f.intResult = 0 Then
                    Exit Function
                Else
                    nStr = f.intFID
                End If
            End If
        Else
            nStr = ""
        End If
        If nStr <> "" Then
            SearchByID(nStr)
        End If
        Return nStr
    End Function

End Class
