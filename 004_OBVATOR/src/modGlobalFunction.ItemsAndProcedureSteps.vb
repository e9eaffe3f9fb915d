' Loads a lab work order (the Mechanic row with the given ID) and its tooth and material prices
' into caller-supplied lists. It also records production steps in MProcedure, either as one
' finished row in a single insert or through saveOne, which first clears or closes unfinished
' steps according to the SystemSet options DealUnfinishRecord, StartNewTry and OpenTemp. saveOne
' calls GetPlanClearDate to derive a step's planned end from the order's AcceptDate and the Dept
' row named like the step, and its planned time from server time. All SQL goes through the shared
' cnnGlobal connection or through GetFirstRecord, DataS and executeSQL. Small helpers join lists
' with commas, look up a hospital's price for a step and show a password dialog.
Partial Module modGlobalFunction
    ''' <summary>
    ''' Fills listItem with 16 slots. Slots 0–9 hold the Mechanic columns Area through Remark, 10
    ''' the hospital's NameCode, 11 a TPosition of the order's MDetail rows, 12 CustomNum (falling
    ''' back to FactureNo), 13 SendMan, 14 SendTime and 15 DeliverDate. Slot 8 is finally
    ''' overwritten with a price total. intKind 0 clears and refills the kind and price lists, 1
    ''' keeps them and only totals them, and any other value appends to what the lists already hold.
    ''' </summary>
    Public Sub GetItemFromMID2(ByVal intMID As Integer, ByRef listItem As ArrayList, ByRef listTKind As ArrayList, ByRef listPrice As ArrayList, Optional ByVal intKind As Integer = 0)
        Dim dbalPrice As Decimal = 0
        Dim ind As Integer = 0, k As Integer
        Dim strSQL As String = "select Area,HName,FinishDate,DName,PName,AcceptDate,FactureNo,BoxNo,Sub,Remark,CustomNum,DeliverDate,SendMan,SendTime from Mechanic where ID=" & intMID
        Dim rd As ADODB.Recordset = New ADODB.Recordset
        Dim objTKind, objPrice As Object
        Dim Ary As ArrayList, ii As Integer, str1 As String, j As Integer, K1 As Integer
        dbalPrice = 0
        listItem.Clear()
        If intKind = 0 Then
            listTKind.Clear()
            listPrice.Clear()
        End If

        ind = 0
        ' Pre-sizing to 16 blanks lets later code assign by index, and leaves a slot as "" when
        ' the record or its column is missing.
        For ind = 0 To 15
            listItem.Add("")
        Next
        rd.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rd.RecordCount > 0 Then
            ind = 0
            ' The select lists columns in slot order, so column ind lands in slot ind.
            For ind = 0 To 9 'Area,HName,FinishDate,DName,PName,AcceptDate,FactureNo,BoxNo,Sub,Remark
                If Not IsDBNull(rd.Fields(ind).Value) Then
                    listItem(ind) = CStr(rd.Fields(ind).Value)
                End If
            Next
            If Not IsDBNull(rd.Fields(10).Value) Then
                '加工单号，实际上没有加工单号。
                listItem(12) = CStr(rd.Fields(10).Value)
            End If
            ' A missing FinishDate is taken from DeliverDate before slot 2 is reformatted further
            ' down.
            If listItem(2) = "" And Not IsDBNull(rd.Fields(11).Value) Then
                listItem(2) = CStr(rd.Fields(11).Value)
            End If
            If Not IsDBNull(rd.Fields(12).Value) Then '保存交检信息的发出人时间
                listItem(13) = CStr(rd.Fields(12).Value)
            End If
            If Not IsDBNull(rd.Fields(13).Value) Then
                listItem(14) = getDateAndTime([getType].type_Smalldate, CDate(rd.Fields(13).Value), 1)
            End If
            If Not IsDBNull(rd.Fields(11).Value) Then '交检时间
                listItem(15) = getDateAndTime([getType].type_Smalldate, CDate(rd.Fields(11).Value), 1)
            End If
            ' The fallback to the formatted DeliverDate leaves slot 14 empty only when both
            ' SendTime and DeliverDate are null.
            If listItem(14) = "" Then
                listItem(14) = listItem(15)
            End If
        End If
        rd.Close()
        If listItem(12) = "" Then '加工单号，实际上没有加工单号。
            listItem(12) = listItem(6)
        End If
        If IsNumeric(listItem(8)) Then
            If listItem(8) <= 0 Then
                listItem(8) = ""
            End If
        End If
        listItem(10) = modDataBase.GetFirstRecord("select NameCode from Hospital where Name='" & Replace(CStr(listItem(1)), "'", "''") & "'", 0, 0) '保存简码
        If listItem(2) <> "" Then listItem(2) = getDateAndTime([getType].type_Smalldate, CDate(listItem(2)), 1) '交检时间
        If listItem(5) <> "" Then listItem(5) = getDateAndTime([getType].type_Smalldate, CDate(listItem(5)), 1) '接收时间
        listItem(11) = modDataBase.GetFirstRecord("select Distinct TPosition from MDetail where MID=" & intMID & " order by TPosition", 0, 1)
        Call ResetPos(intMID, "", listItem(11))
        ' intKind 1 runs no price query and totals only the first five entries already in
        ' listPrice (indexes 0 to 4). For example, prices 100, 50, 20, 10, 5, 30 put 185 in slot
        ' 8.
        If intKind = 1 Then
            For ind = 0 To listPrice.Count - 1
                dbalPrice = dbalPrice + listPrice.Item(ind)
                If ind = 4 Then Exit For
            Next
            listItem(8) = dbalPrice
            Exit Sub
        End If

        '获取牙模和牙体树脂的钱数，一定要包括牙体树脂
        strSQL = "select ToothKind,Sum(RPrice) from MDetail where MID =" & intMID & " group by ToothKind"
        rd.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rd.RecordCount > 0 Then
            ' Each ToothKind group adds one kind and one price at matching positions, so the two
            ' lists stay paired. A group whose kind is null is skipped entirely, price included.
            ' Only these prices are added to dbalPrice.
            For ind = 0 To rd.RecordCount - 1
                If Not IsDBNull(rd.Fields(0).Value) Then
                    listTKind.Add(rd.Fields(0).Value)
                    If Not IsDBNull(rd.Fields(1).Value) Then
                        dbalPrice = dbalPrice + rd.Fields(1).Value
                        listPrice.Add(rd.Fields(1).Value)
                    Else
                        listPrice.Add(0)
                    End If
                End If
                rd.MoveNext()
            Next
        End If
        rd.Close()
        strSQL = "select MName,Sum(RPrice) from  BInMaterial inner join  Mechanic on BInMaterial.MID=Mechanic.ID where MID =" & intMID & " and MCount>0 group by MName"
        rd.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' Material rows with MCount>0 are appended after the tooth kinds in the same paired lists,
        ' but their prices are not added to dbalPrice, so slot 8 holds the tooth-kind total only.
        If rd.RecordCount > 0 Then
            For ind = 0 To rd.RecordCount - 1
                objPrice = rd.Fields(1).Value
                If Not IsDBNull(rd.Fields(0).Value) Then
                    listTKind.Add(rd.Fields(0).Value)
                    If Not IsDBNull(rd.Fields(1).Value) Then
                        listPrice.Add(rd.Fields(1).Value)
                    Else
                        listPrice.Add(0)
                    End If
                End If
                rd.MoveNext()
            Next
        End If
        rd.Close()
        listItem(8) = dbalPrice
    End Sub
    ''' <summary>
    ''' Shows frmPassW modally with the name, flag and position passed through, and returns its
    ''' IsRight once the dialog closes. IsRight is read before Dispose.
    ''' </summary>
    Public Function HaveRight(Optional ByVal strUName As String = "", Optional ByVal blnUName As Boolean = False, Optional ByVal intPos As Integer = 0) As Boolean
        Dim frm As New frmPassW
        HaveRight = False
        frm.strUName = strUName
        frm.UName = blnUName
        frm.intPos = intPos
        frm.ShowDialog()
        HaveRight = frm.IsRight
        frm.Dispose()
        Exit Function
    End Function
    ''' <summary>
    ''' Returns, as a string, the RPrice of the first PValue row for this step name at the hospital
    ''' with that name. It returns "0" when nothing matches or the price is null.
    ''' </summary>
    Public Function getRPrice(ByVal HName As String, ByVal PName As String) As String
        getRPrice = 0
        Dim rdNew As New ADODB.Recordset
        Dim strSQL As String = "select RPrice,id from PValue where PName='" & Replace(PName, "'", "''") & "' and HID in (select ID from Hospital where Name='" & Replace(HName, "'", "''") & "')"
        rdNew.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rdNew.RecordCount > 0 Then
            If Not IsDBNull(rdNew.Fields(0).Value) Then
                getRPrice = rdNew.Fields(0).Value
            End If
        End If
        rdNew.Close()
    End Function
    ''' <summary>
    ''' Joins the list box items with commas. The test is on the text built so far, so leading empty
    ''' items add no separator: "", "A", "B" gives "A,B".
    ''' </summary>
    Public Function listToStr(ByVal lst As ListBox) As String
        listToStr = ""
        Dim i As Integer
        For i = 0 To lst.Items.Count - 1
            If listToStr = "" Then
                listToStr = lst.Items(i)
            Else
                listToStr = listToStr & "," & lst.Items(i)
            End If
        Next
    End Function
    ''' <summary>
    ''' Same comma join as listToStr, for an ArrayList, with the same handling of leading empty
    ''' items.
    ''' </summary>
    Public Function lstToStr(ByVal lst As ArrayList) As String
        lstToStr = ""
        Dim i As Integer
        For i = 0 To lst.Count - 1
            If lstToStr = "" Then
                lstToStr = lst.Item(i)
            Else
                lstToStr = lstToStr & "," & lst.Item(i)
            End If
        Next
    End Function
    ''' <summary>
    ''' Inserts one finished step in which the operator fills EName, OName, Assessor and Accepter.
    ''' OTime, STime, ETime and FTime all equal server time shifted by DecTime minutes, so DecTime
    ''' -30 stamps them half an hour before now.
    ''' </summary>
    Public Sub SaveOneMprocedure(ByVal MID As Integer, ByVal strDept As String, ByVal strOperator As String, ByVal Remark As String, _
   ByVal Procedure As String, Optional ByVal DecTime As Double = 0)
        Dim strSQL As String = "", strWhere As String = ""
        strSQL = " Insert into Mprocedure(MID,DName,DProcedure,EName,OTime,STime,ETime,FTime,IsFinished,OName,Assessor,Accepter,Remark )" & _
              "   values(" & MID & "," & _
              "'" & Replace(strDept, "'", "''") & "','" & Replace(Procedure, "'", "''") & "','" & Replace(strOperator, "'", "''") & "', dateadd(n," & DecTime & ",getdate())" & _
              ",dateadd(n," & DecTime & ",getdate()),dateadd(n," & DecTime & ",getdate()),dateadd(n," & DecTime & ",getdate()),1,'" & Replace(strOperator, "'", "''") & "','" & Replace(strOperator, "'", "''") & "','" & Replace(strOperator, "'", "''") & "','" & Replace(Remark, "'", "''") & "')"

        executeSQL(strSQL)

    End Sub
    '将技工的某片子的制作过程设为未完成
    '1.当System Set中参数DealUnfinishRecord:0将此技工的某片子未完成的都替换（设成功完成，当前日期）；
    '1，就将此技工的某片子未完成的都清空；
    Public Sub SetMprocedureNotFinished(ByVal Mid As Integer)
        Dim strSQL As String = "", intDealUnfinishRecord As Integer = -1
        intDealUnfinishRecord = GetFirstRecord("select Value1 from SystemSet where kind='DealUnfinishRecord'", 1, 0)
        ' Values 0 and 2 close the order's unfinished rows with the current server time, and any
        ' other value deletes them.
        If intDealUnfinishRecord = 2 Or intDealUnfinishRecord = 0 Then '将MProcedure的未完成的记录清除
            strSQL = "Update MProcedure Set FTime=getdate(), IsFinished=1 Where IsFinished=0 and MID =" & Mid
        Else
            strSQL = "Delete from MProcedure Where IsFinished=0 and MID =" & Mid
        End If
        ' Open AskQues rows (AQState 0) are closed in the same batch, so both statements go
        ' through a single executeSQL call.
        strSQL = strSQL & " Update AskQues Set AQState=1 Where AQState=0 and MID = " & Mid
        executeSQL(strSQL)
    End Sub

    '保存一个牙位。
    Public Function saveOne(ByVal intFNo As Integer, ByVal strDept As String, ByVal strGetP As String, ByVal strEmploy As String, _
                        ByVal dtpS As Date, ByVal dtpE As Date, ByVal strRemark As String, ByVal strRK As String, Optional ByVal intReDoIndex As Integer = -1, _
                        Optional ByVal intFuncKind As Integer = -1, Optional ByVal intFinish As Integer = 0, _
                        Optional ByVal intFinishSTime As Integer = -1, Optional ByVal intFinishAll As Integer = 0, Optional ByVal isFac As Integer = 0, Optional ByVal Procedure As String = "-", _
                        Optional ByVal IsOne As Integer = 0, Optional ByVal UpOrDownStr As String = "", Optional ByVal AddNewrow As Int16 = 0, Optional ByVal Assessor As String = "") As Integer
        'intFuncKind:0:完成（区分是否有STime）,1：激活
        Dim intSavedID As Integer = 0
        ' Returns the ID of the saved MProcedure row. It returns 0 when intFuncKind is 1 or when
        ' clearing unfinished rows fails.
        Dim rdMProcedure As New ADODB.Recordset, strSQL As String, strWhere As String
        Dim dtpClear As Date, dtpPlan As Date, IsTry As Integer = 3
        Dim strTemp As String = "", phisStartNewTry As Integer = 0
        ' A nonzero StartNewTry, or a nonzero IsOne, skips clearing unfinished rows. OpenTemp 1
        ' sends every MProcedure access in this function to TempMProcedure instead.
        phisStartNewTry = GetFirstRecord("Select Isnull(value1,0) from SystemSet where Kind ='StartNewTry'", 1, 0)
        '删除掉当前牙位所有未完成的制作过程,开启前面步骤。将未完成的制作过程删除掉，重新做制作过程。 IsOne=1说明是整体保存，不能用
        If GetFirstRecord("Select Value1 from SystemSet where Kind='OpenTemp'", 1, 0) = 1 Then
            strTemp = "Temp"
        Else
            strTemp = ""
        End If
        If (IsOne = 0 And phisStartNewTry = 0) Then
            ' With intFinishAll 0 the current step's own unfinished rows are spared so they can be
            ' reused below. Otherwise every unfinished row of the order is affected. UpOrDownStr
            ' is appended as a ready SQL condition.
            If intFinishAll = 0 Then
                strWhere = "where MID=" & intFNo & " and DProcedure<>'" & Replace(Procedure, "'", "''") & "' and IsFinished=0 " & UpOrDownStr
            Else
                strWhere = "where MID=" & intFNo & " and IsFinished=0 " & UpOrDownStr
            End If

            ' The setting is kept in the global gstrDealUnfinishRecord. Here 0 leaves rows
            ' untouched, unlike SetMprocedureNotFinished, where 0 marks them finished.
            gstrDealUnfinishRecord = GetFirstRecord("select Value1 from SystemSet where kind='DealUnfinishRecord'", 0, 0)
            '0:新插入过程采用时间均是未完成标记之后的时间,未完成的都设成完成
            '1:不处理超过新插入时间的未完成的记录:未完成的都清空
            '2：设成功完成，时间为当前时间。
            If gstrDealUnfinishRecord <> "0" Then
                If gstrDealUnfinishRecord = "2" Then '将MProcedure的未完成的记录清除
                    ' FTime comes from the database server's clock, formatted and wrapped in
                    ' gDatePar.
                    strSQL = "Update " & strTemp & "MProcedure Set FTime=" & gDatePar & getDateAndTime([getType].type_Datetime, CDate(GetFirstRecord("select getdate()", 0, 0)), 1) & gDatePar & ", IsFinished=1 " & strWhere
                Else
                    strSQL = "Delete from " & strTemp & "MProcedure " & strWhere
                End If
                ' On failure the message shows the SQL, and the function returns 0 before any step
                ' is saved.
                If executeSQL(strSQL) = False Then
                    MsgBox("操作数据库时失败：" & strSQL)
                    Exit Function
                End If
            End If
        End If

        If intFuncKind <> 1 Then

            ' Fills dtpClear (planned end) and dtpPlan (planned time) from the Dept row whose Name
            ' equals Procedure.
            Call GetPlanClearDate(intFNo, 0, Procedure, dtpClear, dtpPlan)


            '保存未完成的制作过程
            If UpOrDownStr.IndexOf("1") >= 0 Then
                IsTry = 1   '内部试戴
            ElseIf UpOrDownStr.IndexOf("2") >= 0 Then
                IsTry = 2   '第三方试戴
            End If
            '保存未完成的牙位
            strSQL = "select ID,MID,DName,IsFinished,IsRedo,EName,OTime,STime,ETime,FTime,OName,Remark,IsFinished,Accepter,Assessor,DProcedure,UpOrDown,PTime,Isnull(isAgain,0) isAgain  from " & strTemp & "MProcedure " & " where MID=" & intFNo & " and DProcedure='" & Replace(Procedure, "'", "''") & "' and IsFinished =0 " & UpOrDownStr '开始完成部分,对未完成的领了返工的要进行完成操作

            '没有在working时间内提供见工号的，避免第二次提供见工号。第二次提供见工号只能是改变过程顺序或者追加过程
            rdMProcedure.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' A new row is added when no open row exists for this step or AddNewrow forces it.
            ' Otherwise the first open row is edited in place, unless its isAgain is 1, in which
            ' case it is closed as 附带完成 and a fresh row is added.
            If rdMProcedure.RecordCount = 0 Or AddNewrow > 0 Then
                rdMProcedure.AddNew() '判断技工是否人手专有，如果不是专有，将操作人员和检验人员都设为当前操作人员，其他的为空
            Else '判断如果IsAgain=1，就对状态为未完成的过程进行完成处理，然后在添加一个过程设为未完成。
                If rdMProcedure.Fields("isAgain").Value = 1 Then
                    rdMProcedure.Fields("IsFinished").Value = 1
                    rdMProcedure.Fields("Remark").Value = "附带完成"
                    rdMProcedure.Update()
                    rdMProcedure.AddNew()
                End If
            End If
            rdMProcedure.Fields("MID").Value = intFNo
            rdMProcedure.Fields("DName").Value = strDept
            rdMProcedure.Fields("DProcedure").Value = Procedure
            rdMProcedure.Fields("EName").Value = strEmploy
            '过程开始时间
            If IsDBNull(rdMProcedure.Fields("OTime").Value) Then
                rdMProcedure.Fields("OTime").Value = getDateAndTime([getType].type_Datetime, CDate(GetFirstRecord("select getdate()", 0, 0)), 1)
            End If
            '计划开始时间
            If IsDBNull(rdMProcedure.Fields("STime").Value) Then
                rdMProcedure.Fields("STime").Value = getDateAndTime([getType].type_Datetime, dtpS, 1)
            End If
            rdMProcedure.Fields("ETime").Value = dtpClear '计划结束时间
            rdMProcedure.FieldS("PTime").Value = dtpPlan    '临时加入的过程计划时间
            ' FTime and Assessor are written only for a finished save, and Assessor falls back to
            ' the employee.
            If intFinish = 1 Then
                '过程完成时间
                rdMProcedure.Fields("FTime").Value = getDateAndTime([getType].type_Datetime, dtpE, 1)
                rdMProcedure.Fields("Assessor").Value = IIf(Assessor = "", strEmploy, Assessor) '后加检验员
            End If

            rdMProcedure.Fields("OName").Value = gUserName '后加操作员
            rdMProcedure.Fields("Remark").Value = strRemark & strRK
            rdMProcedure.Fields("IsFinished").Value = intFinish ''未完成
            ' In every branch Accepter ends up holding strGetP.
            If IsDBNull(rdMProcedure.Fields("Accepter").Value) Then
                rdMProcedure.Fields("Accepter").Value = strGetP
            ElseIf rdMProcedure.Fields("Accepter").Value = "" Or rdMProcedure.Fields("Accepter").Value <> strGetP Then
                rdMProcedure.Fields("Accepter").Value = strGetP
            End If

            ' IsRedo carries intReDoIndex only when a redo remark is given, and -1 otherwise.
            If strRK <> "" Then
                rdMProcedure.Fields("IsRedo").Value = intReDoIndex
            Else
                rdMProcedure.Fields("IsRedo").Value = -1
            End If
            rdMProcedure.Fields("UpOrDown").Value = IsTry
            rdMProcedure.Update()
            ' The ID is read after Update, so a newly added row's key is available to return.
            intSavedID = rdMProcedure.Fields("ID").Value
            rdMProcedure.Close()
        End If

        Return intSavedID
    End Function
    ''' <summary>
    ''' Returns nothing and delivers results through ByRef. PID &gt; 0 selects the Dept row by ID,
    ''' otherwise a non-empty PName selects it by Name, and with neither the first non-deleted Dept
    ''' row is used.
    ''' </summary>
    Public Function GetPlanClearDate(ByVal MID As Integer, ByVal PID As Integer, ByVal PName As String, ByRef ClearDate As Date, ByRef PlanDate As Date)
        Dim dtAcceptDate As Date, objReturn As Object, strSQL As String = ""
        Dim dt As New DataTable
        dt = DataS("Select AcceptDate,Getdate() NowDay  from Mechanic where ID =" & MID)
        ' If no order row is found, ClearDate gets the default Date and PlanDate keeps the
        ' caller's value.
        If dt.Rows.Count > 0 Then '获取计划完成时间，如果无完成时间就使用当前时间
            dtAcceptDate = dt.Rows(0)("AcceptDate")
            PlanDate = dt.Rows(0)("NowDay")
        End If
        ClearDate = dtAcceptDate
        If PID > 0 Then
            strSQL = " And ID =" & PID
        ElseIf PName <> "" Then
            strSQL = " And Name ='" & Replace(PName, "'", "''") & "'"
        End If
        ' A step with no EndDays (工序定义 offers none) counts as 1, the accept day itself.
        dt = DataS("select AcceptDays,(Case Isnull(AcceptTime,'') When '' then '0' else Isnull(AcceptTime,'') end) AcceptTime, Isnull(EndDays,1) EndDays,(Case Isnull(EndTime,'') When '' then '0' else Isnull(EndTime,'') end) EndTime,Isnull(Days,0) Days,Isnull(Hours,0) Hours,Isnull(Mins,0) Mins   from Dept Where ISNull(IsExist,0)=0 " & strSQL)
        If dt.Rows.Count > 0 Then
            ' An EndTime of '0' (also used for null or empty) keeps AcceptDate's time of day.
            ' Accepted on day D at 10:30 with EndDays 3 gives D+2 at 10:30, while EndTime "17:30"
            ' gives D+2 at 17:30:00, with ":00" appended as seconds.
            If dt.Rows(0)("EndTime") = "0" Then '结束时间为0，按照零点
                ClearDate = dtAcceptDate.AddDays(dt.Rows(0)("EndDays") - 1)
            Else
                ClearDate = CDate(dtAcceptDate.AddDays(dt.Rows(0)("EndDays") - 1).Date.ToString("yyyy-MM-dd") & " " & dt.Rows(0)("EndTime") & ":00")
            End If

            ' PlanDate is server time plus Days, Hours and Mins. For example, 1, 2 and 30 give
            ' 26.5 hours from now.
            PlanDate = PlanDate.AddDays(dt.Rows(0)("Days")).AddHours(dt.Rows(0)("Hours")).AddMinutes(dt.Rows(0)("Mins"))

        End If

    End Function

End Module
