' Screen code for a finish-and-ship workflow, using ADODB recordsets and SQL strings run on the
' shared cnnGlobal connection. getArea fills the area dropdown. FinishBIn and SendBIn each read
' one Mechanic row, block blacklisted or over-credit customers, then update its Finished, NeedSend
' and date columns, log the step and colour the grid row at msgResult. SendBIn can first call
' UpdateMechanicMaterial, which uses IDMaterialHave to find a free per-day number. Printting sorts
' the order's card products into two print formats. saveWorkCount writes workload rows for the
' department and employee typed on the form.
Imports ADODB
Imports System.Drawing.Printing

Partial Public Class frmFinished
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears cboArea and refills it with the distinct, sorted Area values of Hospital, skipping
    ''' nulls and empty strings.
    ''' </summary>
    Private Function getArea()
        Dim sql As String
        Dim rs As ADODB.Recordset

        rs = New ADODB.Recordset

        '加载连接到下拉列表中。
        cboArea.Items.Clear()

        sql = "select distinct Area from Hospital"
        ' The 30th character of gUserPurview is a permission flag. When it is 1 the query stays
        ' unfiltered, so areas of VIP hospitals are listed too.
        If gUserPurview.Substring(29, 1) = 1 Then
        Else
            sql = sql + " where IsVip<>1"
        End If
        sql = sql + " order by Area"
        rs.Open(sql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        With rs
            If .RecordCount > 0 Then
                .MoveFirst()
                Dim i As Integer
                ' Walks exactly RecordCount rows, moving forward once per row.
                For i = 0 To .RecordCount - 1
                    If Not IsDBNull(.Fields("Area").Value) Then
                        If .Fields("Area").Value <> "" Then cboArea.Items.Add(.Fields("Area").Value)
                    End If
                    .MoveNext()
                Next
            End If
            .Close()
        End With
    End Function


    '保存工作量
    Private Function saveWorkCount(ByVal intMID As Integer)
        Dim rs As ADODB.Recordset
        Dim intFinishFlag As Integer
        Dim sql As String
        Dim i As Integer
        ' Starts at 1, so a missing Mechanic row or a null Finished is treated like a delivered
        ' order, and the workload insert below is skipped.
        intFinishFlag = 1
        rs = New ADODB.Recordset
        sql = "select Finished,ID from Mechanic where ID=" + CStr(intMID) + ""
        rs.Open(sql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then intFinishFlag = rs.Fields(0).Value
        End If
        rs.Close()
        '第一次发货的时候插入,返工产生的不插入了
        If intFinishFlag <> 1 And intFinishFlag <> 5 Then   '第一次發貨的時候
            ' Finds detail rows of this order whose ToothKind is a product of the department named
            ' in txtDept. Each match gets one MDDetail row with PCount 1 for the employee in
            ' txtEName. Single quotes are doubled to keep the literals intact.
            sql = "select ID from MDetail where MID=" & intMID & " and Toothkind in (select PName from DProduct where DID in  (select ID from Dept where name='" & Replace(txtDept.Text, "'", "''") & "'))"
            rs.Open(sql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            If rs.RecordCount > 0 Then
                '新增加一条工作量记录
                rs.MoveFirst()
                For i = 0 To rs.RecordCount - 1
                    sql = "Insert into MDDetail (MDID,EName,Dept,PCount,MID) values (" & rs.Fields(0).Value & ",'" & Replace(txtEName.Text, "'", "''") & "','" & Replace(txtDept.Text, "'", "''") & "',1," & intMID & ")"
                    ' The first failed insert shows the SQL and stops. Rows already inserted
                    ' earlier in the loop are not removed here.
                    If executeSQL(sql) = False Then
                        MsgBox("操作数据库时失败：" + sql)
                        rs.Close()
                        Exit Function
                    Else
                        ' Each successful insert is logged, and the order's factureno is looked up
                        ' again for every row.
                        SaveOperatMDDetailLog(intMID, GetFirstRecord("select factureno from mechanic where id =" & intMID & "", 1, 0), "", 0, 0, 1, txtEName.Text, "质检发货界面", "-")
                    End If
                    rs.MoveNext()
                Next
            End If
            rs.Close()
        Else   '进行判断是不是不是第一次了，ReDom表里有记录没
            ' Takes the newest ReDom row for the order (highest ID). Only its Finished value is
            ' kept in intFinishFlag.
            sql = "select ID,Finished from ReDom where MID=" & intMID & " order by ID DESC"
            rs.Open(sql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                Dim intRomID As Integer
                intRomID = rs.Fields(0).Value
                If Not IsDBNull(rs.Fields(1).Value) Then
                    intFinishFlag = rs.Fields(1).Value
                End If

            End If
            rs.Close()
            If intFinishFlag = 1 Then Exit Function

        End If
    End Function

    ''' <summary>
    ''' Collects distinct card-flagged product names for the order's hospital that also occur in its
    ''' details with Finished&lt;=1 and TryState not 1 or 2. Names listed under SystemSet Kind
    ''' 'CardPrintKind2' print with the second format and the rest with the first. Either the print
    ''' happens directly or a preview dialog is shown.
    ''' </summary>
    Private Function Printting(ByVal intMID As Integer, Optional ByVal strFNO As String = "")
        Dim i As Integer
        Dim strSQL As String
        Dim rs As ADODB.Recordset
        '用来保存所有要打印项目的列表
        Dim listCP As ArrayList
        Dim listCPKind As ArrayList
        Dim listCPKind2 As ArrayList
        ' A non-positive id returns before intCardMID is set, so intCardMID keeps its previous
        ' value.
        If intMID <= 0 Then Exit Function
        intCardMID = intMID
        listCP = New ArrayList
        listCPKind = New ArrayList
        listCPKind2 = New ArrayList
        ' The hospital name comes from a parameterized lookup. Appending "" turns a null into an
        ' empty string before quotes are doubled.
        strSQL = "select distinct PName from PValue where IsCard=1 and HID in (select ID from Hospital where Name='" + Replace(ParamScalar("select HName from Mechanic where ID=@p0", intMID) & "", "'", "''") + "') and PName in (select ToothKind from MDetail,Mechanic where MID=" & intMID & " and MDetail.MID=Mechanic.ID and Finished<=1 and TryState<>1 and TryState<>2)"
        rs = New ADODB.Recordset
        rs.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            For i = 0 To rs.RecordCount - 1
                listCP.Add(rs.Fields(0).Value)
                rs.MoveNext()
            Next
        Else
            rs.Close()
            Exit Function
        End If

        rs.Close()
        For i = 0 To listCP.Count - 1
            ' A count of exactly 1 sends the name to format two. For example, if SystemSet holds
            ' Value1='X' under CardPrintKind2, product X lands in listCPKind2.
            If countKind("select ID from SystemSet where Kind='CardPrintKind2' and Value1='" & Replace(listCP.Item(i) & "", "'", "''") & "'") = 1 Then
                listCPKind2.Add(listCP.Item(i))
            Else
                listCPKind.Add(listCP.Item(i))
            End If
        Next
        ' Loads format 0 settings, then forces zero margins and landscape on pdocMDCard.
        getCardFormat(0, "格式0")        '每页张数、卡片间距和边距
        pdocMDCard.DefaultPageSettings.Margins.Top = 0
        pdocMDCard.DefaultPageSettings.Margins.Bottom = 0
        pdocMDCard.DefaultPageSettings.Margins.Left = 0
        pdocMDCard.DefaultPageSettings.Margins.Right = 0
        pdocMDCard.DefaultPageSettings.Landscape = True
        ' A non-empty strFValue5 names the printer for pdocMDCard and pdocKTJC1. pdocKTJC2 keeps
        ' its own printer.
        If strFValue5 <> "" Then
            pdocMDCard.PrinterSettings.PrinterName = strFValue5
            pdocKTJC1.PrinterSettings.PrinterName = strFValue5
        End If
        listCardTempID.Clear()
        If listCPKind.Count > 0 Then
            SaveBLog("打卡格式一", intMID, strFNO, "", "")
            listCPKind1 = listCPKind
            ' strFValue3 must be exactly three characters, with a third character of "1", to
            ' preview instead of print. For example, "001" previews, while "000" or "01" prints
            ' directly.
            If strFValue3.Length = 3 Then
                If strFValue3.Substring(2, 1) = "1" Then
                    PrintPreTest.ShowDialog()
                Else
                    pdocKTJC1.Print()
                End If
            Else
                pdocKTJC1.Print()
            End If

        End If
        If listCPKind2.Count > 0 Then
            SaveBLog("打卡格式二", intMID, strFNO, "", "")
            ' Each non-empty list is stored in a form-level field before its print or preview
            ' starts.
            Me.listCPKind2 = listCPKind2
            If strFValue3.Length = 3 Then
                If strFValue3.Substring(2, 1) = "1" Then
                    PrintPreC2.ShowDialog()
                Else
                    pdocKTJC2.Print()
                End If
            Else
                pdocKTJC2.Print()
            End If

        Else
            If listCPKind.Count <= 0 Then
                blnHaveCardFormat = ReadCardDef("", "")
                pdocDefCard.Print()
            End If
        End If

    End Function

    '将订单状态修改为完成，并且通知销售员
    Private Function FinishBIn(ByVal strFID As String, Optional ByVal intRow As Integer = 0)
        Dim rs As ADODB.Recordset
        Dim sql As String
        Dim IntTemp1 As Object
        Dim intRowID As Integer
        rs = New ADODB.Recordset
        ' Exits for an empty or "0" id, or for a row number of zero or less. intRow is the grid
        ' row and is also used later as listID index Row-1.
        If Trim(strFID) = "" Or intRow <= 0 Or strFID = "0" Then Exit Function
        msgResult.Row = intRow
        strHospitalName = ""
        sql = "select HName,Finished from Mechanic where ID=" & strFID
        rs.Open(sql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                strHospitalName = rs.Fields(0).Value
            End If
            ' sql is reused here to hold the Finished value as text, or "0" when it is null.
            If IsDBNull(rs.Fields(1).Value) Then sql = "0" Else sql = rs.Fields(1).Value
        End If
        rs.Close()
        ' A blacklist result above 1 blocks the update entirely.
        If IsAddToBlacklist(strHospitalName) > 1 Then
            MsgBox(strHospitalName & "已经存在于黑名单中，请和管理员联系！")
            Exit Function
        End If
        '判断制单是不是已经完成了，当已经发货后才可以完成的
        If sql = "1" Or sql = "5" Then
            MsgBox("当前订单已经交货，无需重复操作。")
            Exit Function
        End If
        InsertOrderNetSate(strFID, "APP订单加工完成")
        ' A Finished value of 4 or more becomes 5, and a lower value becomes 1 (1 and 5 were
        ' already rejected). For example, 4 becomes 5 and 2 becomes 1. NeedSend is set to 1 in
        ' every branch.
        If CInt(sql) >= 4 Then
            ' When IsChangeFTime is "1", FinishDate is left unchanged and only CountDate is
            ' stamped.
            If IsChangeFTime = "1" Then
                sql = "Update Mechanic Set Finished=5,NeedSend=1,CountDate=getdate() where ID=" & strFID
            Else
                sql = "Update Mechanic Set Finished=5,CountDate=getdate(),FinishDate=getdate() ,NeedSend=1 where ID=" & strFID
            End If

        Else
            If IsChangeFTime = "1" Then
                sql = "Update Mechanic Set Finished=1,NeedSend=1,CountDate=getdate() where ID=" & strFID
            Else
                sql = "Update Mechanic Set Finished=1,CountDate=getdate(),FinishDate=getdate(),NeedSend=1 where ID=" & strFID
            End If
        End If
        ' The update runs only on an open connection. Otherwise the grid, procedure and log steps
        ' below are skipped.
        If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
            cnnGlobal.Execute(sql, IntTemp1)
        Else
            MsgBox("数据库连接错误")
            Exit Function
        End If
        msgResult.Col = 1
        msgResult.CellForeColor = System.Drawing.Color.Red
        ' Column 14 shows FinishDate read back after the update.
        msgResult.TextMatrix(msgResult.Row, 14) = GetFirstRecord("select FinishDate from Mechanic where ID=" & strFID, 0, 0)
        If strSaveToProce = "1" Then SaveOneMprocedure(CInt(strFID), txtDept.Text, txtEName.Text, strContrastF, strContrastF, 0)
        SetMprocedureNotFinished(CInt(strFID))
        SaveBLog(strContrastF, strFID, "", "质检发货界面", "")
        ' listID is offset by one from grid rows, so Row-1 selects this row's id.
        RemindUnpay(CInt(listID.Item(msgResult.Row - 1)))
    End Function

    '加工完后发货，改记录状态
    Private Function SendBIn(ByVal strFID As String, Optional ByVal intRow As Integer = 0, Optional ByVal decFTime As Decimal = 0)

        Dim rs As ADODB.Recordset
        Dim sql As String
        Dim IntTemp1 As Object
        Dim intFinished As Integer
        Dim intNeedSend As Integer
        Dim intTryState As Integer
        ' Defaults of 0 make a missing row or null fields count as unfinished and not yet sent.
        intTryState = 0
        intFinished = 0
        intNeedSend = 0
        rs = New ADODB.Recordset
        If Trim(strFID) = "" Or intRow <= 0 Then Exit Function
        msgResult.Row = intRow
        strHospitalName = ""
        sql = "select HName,NeedSend,Finished,TryState from Mechanic where ID=" + strFID
        rs.Open(sql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                strHospitalName = rs.Fields(0).Value
            End If
            If Not IsDBNull(rs.Fields(1).Value) Then
                intNeedSend = rs.Fields(1).Value
            End If
            If Not IsDBNull(rs.Fields(2).Value) Then
                intFinished = rs.Fields(2).Value
            End If
            If Not IsDBNull(rs.Fields(3).Value) Then
                intTryState = rs.Fields(3).Value
            End If

        End If
        rs.Close()
        ' Checks run in this order: credit limit, then blacklist, then NeedSend=2 (already
        ' shipped). The first one that fails ends the call.
        If WhetherArrears(strHospitalName, CInt(strFID)) = 1 Then
            MsgBox("当前客户" + strHospitalName + "已经欠款超过最大信用额度，不允许发货")
            Exit Function
        End If
        If IsAddToBlacklist(strHospitalName) > 1 Then
            MsgBox(strHospitalName + "已经存在于黑名单中，请和管理员联系！")
            Exit Function
        End If
        If intNeedSend = 2 Then
            MsgBox("已经发货，无需重复操作。")
            Exit Function
        End If
        ' With isKindPostNum set to 1, a daily Material number is assigned before the status
        ' update.
        If isKindPostNum = 1 Then
            UpdateMechanicMaterial(CInt(strFID))
        End If
        '将APP内容数据插入
        InsertOrderNetSate(strFID, "APP订单已发货")
        ' If the order is not yet finished, the same 4-or-more to 5 rule as FinishBIn applies,
        ' plus NeedSend=2. FinishDate and SendTime are shifted by decFTime minutes. For example,
        ' 30 puts both half an hour after server time. A finished order only gets NeedSend and
        ' SendTime.
        If intFinished <> 1 And intFinished <> 5 Then   '拿到hcontract中去判断，当到发货的时候如果不是完成状态则把记录改变为完成和交货状态。
            If intFinished >= 4 Then
                sql = "Update Mechanic Set Finished=5,FinishDate= dateadd(n," & decFTime & ",getdate()) ,NeedSend=2,SendTime=dateadd(n," & decFTime & ",getdate()) where ID=" + strFID
            Else
                sql = "Update Mechanic Set Finished=1,FinishDate=dateadd(n," & decFTime & ",getdate()) ,NeedSend=2,SendTime=dateadd(n," & decFTime & ",getdate()) where ID=" + strFID
            End If
        Else
            sql = "Update Mechanic Set NeedSend=2,SendTime=dateadd(n," & decFTime & ",getdate()) where ID=" + strFID
        End If
        ' The procedure and log steps run before the update, so they still happen if the
        ' connection check below exits.
        If strSaveToProce = "1" Then SaveOneMprocedure(CInt(strFID), txtDept.Text, txtEName.Text, strContrastS, strContrastS, CDbl(decFTime))
        SetMprocedureNotFinished(CInt(strFID))
        SaveBLog(strContrastS, strFID, "", "质检发货界面", "")

        SelectRow(msgResult, intRow, intRow, 0, 1, False)
        If cnnGlobal.State = ObjectStateEnum.adStateOpen Then
            cnnGlobal.Execute(sql, IntTemp1)
        Else
            MsgBox("数据库连接错误")
            Exit Function
        End If
        ' With strChangeTryState set to "1", a TryState of 1 is moved to 2 after shipping.
        If strChangeTryState = "1" Then '将试做退回次数改为已试做状态
            If intTryState = 1 Then
                executeSQL("update Mechanic set TryState=2 where ID=" + strFID)
            End If
        End If
        msgResult.Col = 1
        msgResult.CellForeColor = System.Drawing.Color.Red

        ' The shelf option applies to this one shipment and is then unticked.
        If chkTryWithShelf.Checked Then
            SaveTryShelf(CInt(strFID))
            chkTryWithShelf.Checked = False
        End If
        '删除试做退回状态记录
        executeSQL("delete from MTryBackState where MID=" + strFID)
    End Function


    ''' <summary>
    ''' Builds a Material value from the two-digit day of month plus a four-digit counter. It takes
    ''' the highest six-digit numeric Material among orders sent today and keeps its counter only if
    ''' the day prefix matches. It then increments until IDMaterialHave reports the value free. For
    ''' example, on day 07 a last value of 070012 yields 070013, and no rows yields 070001.
    ''' </summary>
    Private Sub UpdateMechanicMaterial(ByVal MID As Integer)
        Dim strMaterial As String = ""
        Dim DatTemp As New System.Data.DataTable
        Dim NowTime As String = "" '当天日期2位
        Dim NumberTemp As String = ""
        ' Style 120 gives yyyy-mm-dd, so characters 8 and 9 are the day.
        DatTemp = DataS("Select convert(varchar(10),GETDATE(),120) ")
        If DatTemp.Rows.Count > 0 Then
            NowTime = DatTemp.Rows(0).Item(0).ToString().Substring(8, 2)
        End If
        ' Text ordering matches numeric ordering here because every value kept is exactly six
        ' digits, so the last row is the largest.
        strMaterial = "Select Isnull(Material,'') from Mechanic  Where ISNUMERIC(Material)=1 and len(Material)=6 and convert(varchar(10),SendTime,120)=convert(varchar(10),GETDATE(),120)  order by Material "
        DatTemp = DataS(strMaterial)
        If DatTemp.Rows.Count > 0 Then
            NumberTemp = DatTemp.Rows(DatTemp.Rows.Count - 1).Item(0)
            If NumberTemp = "" Then
                NumberTemp = NowTime & "0000"
            End If
            If NumberTemp.Substring(0, 2) <> NowTime Then
                NumberTemp = NowTime & "0000"
            End If
            NumberTemp = NumberTemp.Substring(2)
        Else
            NumberTemp = "0000"
        End If
NUMBER_UP:
        ' The "0000" format pads to at least four digits. 9999 plus 1 gives "10000", making the
        ' value seven characters long.
        NumberTemp = String.Format("{0:0000}", Convert.ToInt32(NumberTemp) + 1)
        If IDMaterialHave(NowTime & NumberTemp) = True Then GoTo NUMBER_UP
        strMaterial = NowTime & NumberTemp
        executeSQL("Update Mechanic Set Material='" & strMaterial & "' where ID=" & MID)
    End Sub

    ''' <summary>
    ''' Returns true when some order sent today already carries this Material. Equal numbers with a
    ''' SendTime on another day do not count.
    ''' </summary>
    Private Function IDMaterialHave(ByVal ID As String) As Boolean
        Dim strMaterial As String = ""
        strMaterial = "Select ID From Mechanic Where Material ='" & ID & "' and convert(varchar(10),SendTime,120)=convert(varchar(10),GETDATE(),120)  "
        If CDbl(GetFirstRecord(strMaterial, 1, 0)) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
