' Records a scan of one production process for a batch of dental orders. For each order it builds
' one SQL batch that does four things: it opens or reuses the process row in mprocedure, adds a
' model/count row, adds a detail row per product with tooth counts and positions, and marks the
' process finished. saveProcess drives this in groups of ten orders and runs each batch on a fresh
' connection with named parameters. After each batch it calls ChangeInternalRedoState, which flags
' internal-redo details for the scanned jaw and uses JudgeInternalRedo to decide whether the other
' jaw is also complete. All three rely on form-level state: NowTable (a table-name prefix),
' UpOrDownStr and MDetailTPositionStr (SQL filter fragments), RedoKind and DiffMinutes.
Imports DentalLibrary.process

Partial Public Class frmNewProcess
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True unless a batch execute reports fewer than zero affected rows; in that case it
    ''' shows a message and leaves early with False. PID, DID and EID are written into every model
    ''' and detail row. ProcedureName is stored as the process name and is also the key into
    ''' systemset, CertificateMaterial, MTryBackState and the internal-redo tables.
    ''' </summary>
    Private Function saveProcess(ByVal ProcedureName As String, ByVal PID As Integer, ByVal DID As Integer, ByVal EID As Integer) As Boolean
        Dim isSave As Boolean = True
        Dim dealCount As Integer = 0

        ' sFNO is the comma-joined list of order numbers, used unquoted inside SQL IN clauses.
        ' lstSelectFacNo holds the same numbers without duplicates for AutoWriteM.
        Dim sFNO As String = ""
        Dim lstSelectFacNo As New ArrayList
        Dim deptName As String = Trim(txtDept.Text)

        For i As Integer = 0 To listOk.Count - 1
            FNOC = CType(listOk.Item(i), FNOContent)
            If sFNO = "" Then
                sFNO = FNOC.FNO
            Else
                sFNO = sFNO & "," & FNOC.FNO
            End If
            If lstSelectFacNo.IndexOf(FNOC.FNO) < 0 Then
                lstSelectFacNo.Add(FNOC.FNO)
            End If

        Next

        ' Material info is written automatically only when it is required and the warehouse step
        ' is not skipped. It also needs lstFactureNO to hold more entries than the
        ' CertificateMaterial rows already stored for these orders and this process; for example,
        ' 5 entries against 3 rows triggers AutoWriteM.
        If blnNeedMInfo = True And IsNoWareHouse = 0 Then
            If lstFactureNO.Count > CDbl(GetFirstRecord("select Count(ID) from CertificateMaterial where MID in (" & sFNO & ") and Dept='" & SqlLiteralText(ProcedureName) & "'", 1, 0)) Then
                AutoWriteM(lstSelectFacNo)
            End If
        End If


        Dim cm As Char = "/"c
        ' The OLE DB provider token is stripped so the shared connection string can be used with
        ' the SqlClient classes.
        Dim Conn As New DentalLibrary.ConnectionInit(strConStr.Replace("Provider=sqloledb;", ""))
        Dim sqlstr As String = String.Empty
        Dim sqlstr_GC As String = String.Empty
        Dim UserName As String = String.Empty
        Dim process As New DentalLibrary.process.ProcedureDB(Conn)
        Dim srCmd As SqlClient.SqlCommand
        Dim Conn_New As New SqlClient.SqlConnection
        Dim IsNormalFinished As Boolean = False
        Dim ProductStr As String = ""
        Dim MDIDStr As String = ""
        Dim MPIDStr As String = ""
        Dim IsHaveM As Boolean = True
        Dim oldArr As New ArrayList
        Dim LineCount As Integer = 0
        Dim ShareCount As Integer = 0
        ' MD_INDEX stays 3 when the filter names neither jaw; the value is stored in the UpOrDown
        ' column.
        Dim MD_INDEX As Integer = 3
        Dim RValue As Integer = 0
        Dim IsModel As String = ""
        Dim sFinishID As String
        Dim dtemp As New DataTable
        Dim UpDown As String = ""
        Dim MToPDateOld As Date
        Dim MToPDateNew As Date


        ' "1" is tested before "2", so a filter containing both is treated as the upper jaw with
        ' index 1.
        If UpOrDownStr.IndexOf("1") >= 0 Then
            MD_INDEX = 1
            UpDown = "上颌"
        ElseIf UpOrDownStr.IndexOf("2") >= 0 Then
            MD_INDEX = 2
            UpDown = "下颌"
        End If

        If listOk.Count <= 0 Then
        Else
            UserName = txtEName.Text

            par.Visible = True
            ' The bar advances once per batch of ten orders. For example, 25 orders give a maximum
            ' of 3 and batches 0-9, 10-19 and 20-24.
            par.Maximum = listOk.Count \ 10 + 1
            par.Value = 0

            For i As Integer = 0 To listOk.Count \ 10
                ' When the count is an exact multiple of ten, the last loop value starts past the
                ' end. With 20 orders, i=2 would start at index 20, so the loop exits.
                If i * 10 > listOk.Count - 1 Then Exit For
                If (i + 1) * 10 - 1 >= listOk.Count Then
                    RValue = listOk.Count - 1
                Else
                    RValue = (i + 1) * 10 - 1
                End If
                MDIDStr = ""

                For j As Integer = i * 10 To RValue
                    FNOC = CType(listOk.Item(j), FNOContent)
                    MDIDStr &= FNOC.FNO.ToString & ", "
                Next
                ' Trimming and then dropping the last character removes the trailing ", ". For
                ' example, "12, 15, " becomes "12, 15" before it is passed to
                ' selectOrdersProcedureInfoList.
                MDIDStr = MDIDStr.Trim
                MDIDStr = MDIDStr.Substring(0, MDIDStr.Length - 1)
                Dim orderProcedureDetailList As ArrayList = process.selectOrdersProcedureInfoList(UserName, ProcedureName, MDIDStr, MDetailTPositionStr, NowTable)

                For orders As Integer = 0 To orderProcedureDetailList.Count - 1
                    ' Each order's statements run as one command on their own connection. That
                    ' connection is closed once its execute is done.
                    Conn_New = New SqlClient.SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
                    Conn_New.Open()
                    sqlstr = ""
                    sqlstr_GC = ""
                    ProductStr = ""

                    ' IsNormalFinished is reset to True for every order and nothing below clears
                    ' it, so every order in the list gets the finishing update.
                    IsNormalFinished = True
                    Dim orderProcedureDetail As OrderProcedureDetail = CType(orderProcedureDetailList.Item(orders), OrderProcedureDetail)
                    Dim productProcedureDetailArr As ArrayList = orderProcedureDetail.getProductProcedureDetailArr
                    Dim orderID As Integer = orderProcedureDetail.getOrderID

                    ' GetPlanClearDate fills MToPDateOld and MToPDateNew by reference. They become
                    ' the FTime and PTime of a newly inserted mprocedure row.
                    GetPlanClearDate(orderID.ToString, PID, "", MToPDateOld, MToPDateNew)
                    ' IsFinished -1 marks an order with no process row yet. The batch inserts one
                    ' and captures its identity in @procedureID, which later statements in the
                    ' same batch use. Every time value is getdate() on the server shifted by
                    ' DiffMinutes.
                    If (orderProcedureDetail.getIsFinished = -1) Then
GotoAddMInfo:
                        sqlstr = "DECLARE @procedureID int;"
                        sqlstr &= "SET @procedureID = 0; "
                        sqlstr &= "INSERT INTO " & NowTable & "mprocedure (MID, DName,EName,OTime, STime, ETime, FTime, OName, Remark, IsFinished, Assessor, Accepter, IsRedo, DProcedure,UpOrDown ,PTime) "
                        sqlstr &= "SELECT '" & orderProcedureDetail.getOrderID.ToString & "', "
                        sqlstr &= "    @DName, "
                        sqlstr &= "    @EName, "
                        sqlstr &= "     dateadd(n," & CStr(DiffMinutes) & ",getdate()), "
                        sqlstr &= "     dateadd(n," & CStr(DiffMinutes) & ",getdate()) , "
                        sqlstr &= "     '" & MToPDateOld.ToString("yyyy-MM-dd HH:mm") & "', "
                        sqlstr &= "     dateadd(n," & CStr(DiffMinutes) & ",getdate()), "
                        sqlstr &= "    @EName, '', 0, "
                        sqlstr &= "    @Assessor, "
                        sqlstr &= "    @EName, null , "
                        sqlstr &= "    '" & SqlLiteralText(ProcedureName) & "' , "
                        sqlstr &= "    '" & MD_INDEX.ToString & "' , "
                        sqlstr &= "    '" & MToPDateNew.ToString("yyyy-MM-dd HH:mm") & "'  "
                        sqlstr &= "SELECT @procedureID = @@identity;"
                        ' For a repeat scan (IsAgain 1), the existing process row is also closed,
                        ' with a fixed remark prefix. The detail is switched to -1 so the
                        ' statements that follow point at the newly inserted row through
                        ' @procedureID.
                        If orderProcedureDetail.getIsAgain = 1 Then
                            sqlstr &= "UPDATE " & NowTable & "mprocedure SET isfinished = 1, UpOrDown=" & MD_INDEX & ",Remark='附带完成 '+ Remark ,"
                            sqlstr &= " ftime = dateadd(n," & CStr(DiffMinutes) & ",getdate()), "
                            sqlstr &= " ename = @EName, "
                            sqlstr &= " assessor = @Assessor "
                            sqlstr &= " Where ID =" & orderProcedureDetail.getProcedureID.ToString
                            orderProcedureDetail.setIsFinished(-1)
                        End If
                    Else
                        ' The GoTo jumps into the insert branch, so a repeat scan of an
                        ' already-started process gets the same new-row treatment as a first scan.
                        If orderProcedureDetail.getIsAgain = 1 Then
                            GoTo GotoAddMInfo
                        End If

                        ' No new row is needed here. The accepter is filled in only when it is
                        ' blank; otherwise the batch starts empty.
                        If orderProcedureDetail.getAccepterName.ToString.Trim = "" Then
                            sqlstr = " Update " & NowTable & "Mprocedure Set Accepter=@EName Where ID =" & orderProcedureDetail.getProcedureID.ToString
                        Else
                            sqlstr = ""
                        End If
                    End If
                    ' MPIDStr selects the process row id spliced into the following value lists.
                    ' It is the stored ID when IsFinished is 0, @procedureID when a row was
                    ' inserted above, and 0 otherwise. The trailing comma lets it sit mid-list.
                    MPIDStr = " 0 ,"
                    If orderProcedureDetail.getIsFinished = 0 Then
                        MPIDStr = orderProcedureDetail.getProcedureID.ToString & ","
                    ElseIf orderProcedureDetail.getIsFinished = -1 Then
                        MPIDStr = "  @procedureID ,"
                    End If

                    Dim ModelV As Double = 0
                    Dim NumV As Double = 0
                    Dim isRedoDetail As Integer = 0


                    getModelOrNum(orderProcedureDetail.getOrderID.ToString, ModelV, NumV)
                    IsModel = GetFirstRecord("select IsModle from dept where IsExist<>1 and IsModle>0 and ID =" & PID, 1, 0)
                    sqlstr &= " INSERT INTO " & NowTable & "MFacAndModelNum "
                    sqlstr &= "(MID, NewDID, PID, EID,MPID, Dotime, Kind, Num,Num1 ) "
                    sqlstr &= " Values( '" & orderProcedureDetail.getOrderID.ToString & "', "
                    sqlstr &= "    '" & DID.ToString() & "', "
                    sqlstr &= "    '" & PID.ToString() & "', "
                    sqlstr &= "    '" & EID.ToString() & "', "
                    sqlstr &= MPIDStr
                    sqlstr &= "    dateadd(n," & CStr(DiffMinutes) & ",getdate()), "
                    sqlstr &= "     '" & IsModel.ToString & "',"

                    isRedoDetail = CInt(GetFirstRecord("SELECT count(ID)   FROM " & NowTable & "internalredodetail ind" & _
                       "   WHERE ind.internalRedoID in (select ID from " & NowTable & "internalredo   where orderid =" & orderProcedureDetail.getOrderID.ToString & ")" & _
                       "  and ProcessName='" & SqlLiteralText(ProcedureName) & "' " & UpOrDownStr & " ", 0, 0))
                    ' When RedoKind is 0 and the order already has internal-redo details for this
                    ' process and jaw filter, the model and count are recorded as zero. Otherwise
                    ' ModelV and NumV from getModelOrNum are used.
                    If RedoKind = 0 And isRedoDetail > 0 Then
                        sqlstr &= "0,0) "
                    Else
                        sqlstr &= " " & ModelV & "," & NumV & ") "

                    End If


                    sqlstr &= " DECLARE @MDDID int ; "
                    sqlstr &= " SET @MDDID = 0; "

                    ' Each product of the order gets its own mddetail row. @MDDID carries that
                    ' row's identity to its position rows.
                    For proCount As Integer = 0 To productProcedureDetailArr.Count - 1
                        Dim productProcedureDetail As ProductProcedureDetail = CType(productProcedureDetailArr.Item(proCount), ProductProcedureDetail)
                        Dim CountRealCount1 As Integer = 0
                        Dim TeethPos As Integer = 0
                        Dim sqlstr0 As String = ""
                        Dim strTeethPos As String = ""
                        Dim FrontPoint As Integer = 0
                        Dim AfterPoint As Integer = 0
                        Dim BasePoint As Integer = 0
                        Dim LostPoint As Integer = 0
                        Dim sqlstr1 As String = ""
                        ' The loop runs once per '/'-separated element of ProductStr. Because
                        ' ProductStr is cleared for each order, Split returns a single element, so
                        ' the body runs once per product. That element is the value1 key of the
                        ' systemset lookup for epcount, which falls back to 0 when no row matches.
                        For moneyIndex As Integer = 0 To ProductStr.Split(cm).Length - 1

                            sqlstr &= "INSERT INTO " & NowTable & "mddetail "
                            sqlstr &= "(mdid, ename, dept, pcount, eprocedure, epcount, mid, proname, dotime, mpid, NewDID,PID,EID,teethcount,IntF,IntB,IntBase,IntLost,DComputerName,DSoftUserName) "
                            sqlstr &= "SELECT "
                            sqlstr &= "    '" & productProcedureDetail.getProductID.ToString & "', "
                            sqlstr &= "    @EName, "
                            sqlstr &= "    @Dept, 1, "
                            sqlstr &= "    '" & SqlLiteralText(ProcedureName) & "', "
                            sqlstr &= "    ISNULL(( "
                            sqlstr &= "        SELECT TOP 1 value2 "
                            sqlstr &= "        FROM systemset s  "
                            sqlstr &= "        WHERE kind = '" & SqlLiteralText(ProcedureName) & "' "
                            sqlstr &= "        AND value1 = '" & SqlLiteralText(ProductStr.Split(cm)(moneyIndex)) & "' "
                            sqlstr &= "    ), 0), "

                            sqlstr &= "    '" & orderProcedureDetail.getOrderID.ToString & "', "
                            sqlstr &= "    '" & SqlLiteralText(productProcedureDetail.getProductName) & "', "
                            sqlstr &= "    dateadd(n," & CStr(DiffMinutes) & ",getdate()), "
                            sqlstr &= MPIDStr
                            sqlstr &= "    '" & DID.ToString() & "', "
                            sqlstr &= "    '" & PID.ToString() & "', "
                            sqlstr &= "    '" & EID.ToString() & "', "
                            TeethPos = 0
                            strTeethPos = ""


                            ' This query lists the product's tooth positions that appear in
                            ' pending (IsRedo=0) internal redos for this process, one row per
                            ' order detail and position. Its row count decides which tooth-count
                            ' case applies below.
                            sqlstr1 = "SELECT TeethPosition   FROM " & NowTable & "internalredodetail ind" & _
                           "   Join " & NowTable & "InternalredoProduct inP On ind.InternalRedoID=inp.InternalRedoID " & _
                           " Join (Select * from mdetail Where mid =" & orderProcedureDetail.getOrderID.ToString & ") md        on md.Toothkind=inp.TeethName and md.TPosition=inp.TeethPosition  and md.MID =OrderDetailID " & _
                           "  WHERE ind.internalRedoID in (select ID from " & NowTable & "internalredo                                where orderid =" & orderProcedureDetail.getOrderID.ToString & ")" & _
                           "  and inP.teethname='" & SqlLiteralText(productProcedureDetail.getProductName) & "'  and ProcessName='" & SqlLiteralText(ProcedureName) & "' and IsRedo=0 " & UpOrDownStr & " group by md.id,TeethPosition "
                            dtemp = DataS(sqlstr1)
                            CountRealCount1 = dtemp.Rows.Count

                            If dtemp.Rows.Count > 0 Then
                                strTeethPos = ""
                                For k As Integer = 0 To dtemp.Rows.Count - 1
                                    If strTeethPos = "" Then
                                        strTeethPos = dtemp.Rows(k).Item(0)
                                    Else
                                        strTeethPos = strTeethPos & "," & dtemp.Rows(k).Item(0)
                                    End If
                                Next
                            End If

                            ' With pending redo positions and RedoKind 0, the tooth count and all
                            ' four point counts are zero. With RedoKind above 0, only the redo
                            ' positions are counted. With no redo positions, the branch below
                            ' decides.
                            If (CountRealCount1 > 0 And RedoKind = 0) Then
                                sqlstr &= RedoKind.ToString() & ", "
                                TeethPos = RedoKind
                                FrontPoint = 0
                                AfterPoint = 0
                                BasePoint = 0
                                LostPoint = 0
                            ElseIf (CountRealCount1 > 0 And RedoKind > 0) Then
                                SetFrontAndAfter(strTeethPos, FrontPoint, AfterPoint)
                                ' The first column is the number of redo teeth minus those that
                                ' start a bridge/loss record of kind 1; the second column counts
                                ' those starts. GetBaseAndLost reads them into BasePoint and
                                ' LostPoint.
                                sqlstr0 = "SELECT Count(Distinct md.id )-Count(Distinct Start) ,Count(Distinct Start)  FROM " & NowTable & "internalredodetail ind" & _
                         "   Join " & NowTable & "InternalredoProduct inP On ind.InternalRedoID=inp.InternalRedoID " & _
                         " Join (Select * from mdetail Where mid =" & orderProcedureDetail.getOrderID.ToString & ") md        on md.Toothkind=inp.TeethName and md.TPosition=inp.TeethPosition  and md.MID =OrderDetailID   left join BridgeAndLost bl on bl.mid=md.mid  And bl.Kind=1 and ToothKind=ProName  And Start=TPosition  WHERE ind.internalRedoID in (select ID from " & NowTable & "internalredo   where orderid =" & orderProcedureDetail.getOrderID.ToString & ")" & _
                         "  and inP.teethname='" & SqlLiteralText(productProcedureDetail.getProductName) & "' and ProcessName='" & SqlLiteralText(ProcedureName) & "' and IsRedo=0 " & UpOrDownStr
                                GetBaseAndLost(sqlstr0, BasePoint, LostPoint)
                                sqlstr &= CountRealCount1.ToString() & ", "
                                TeethPos = CountRealCount1
                            ElseIf CountRealCount1 = 0 Then

                                ' Here the order has a pending redo for this process, but none for
                                ' this product, so the product is recorded with zero teeth and
                                ' zero point counts.
                                If GetFirstRecord("select COUNT(i.id) from InternalRedo i join InternalRedoDetail ind on i.id =ind.InternalRedoID  where i.OrderID =" & orderProcedureDetail.getOrderID.ToString & " and ind.ProcessName ='" & SqlLiteralText(ProcedureName) & "' and IsRedo =0 ", 1, 0) > 0 Then
                                    sqlstr &= " 0 , "
                                    TeethPos = 0
                                Else

                                    ' No redo applies, so counts cover the whole order detail for
                                    ' this product. They are restricted by MDetailTPositionStr,
                                    ' and the base/lost query also limits positions to below 50.
                                    ' The tooth count is the product's own count.
                                    sqlstr0 = "SELECT Count(Distinct md.id)-Count(Distinct Start) ,Count(Distinct Start)  from mdetail md left join BridgeAndLost bl   on md.mid=bl.mid and ToothKind=ProName And bl.Kind=1  And Start=TPosition   where md.mid =" & orderProcedureDetail.getOrderID.ToString & MDetailTPositionStr & " And TPosition< 50 and Toothkind='" & SqlLiteralText(productProcedureDetail.getProductName) & "' "
                                    sqlstr1 = " SELECT TPosition from Mdetail  Where MID=" & orderProcedureDetail.getOrderID.ToString & " And ToothKind='" & SqlLiteralText(productProcedureDetail.getProductName) & "' " & MDetailTPositionStr
                                    strTeethPos = GetPos(orderProcedureDetail.getOrderID, productProcedureDetail.getProductName, MDetailTPositionStr)

                                    SetFrontAndAfter(strTeethPos, FrontPoint, AfterPoint)
                                    GetBaseAndLost(sqlstr0, BasePoint, LostPoint)
                                    sqlstr &= productProcedureDetail.getProductsCount.ToString & ", "

                                    TeethPos = productProcedureDetail.getProductsCount.ToString
                                End If

                            End If

                            sqlstr &= FrontPoint.ToString & ", "
                            sqlstr &= AfterPoint.ToString & ", "
                            sqlstr &= BasePoint.ToString & ", "
                            sqlstr &= LostPoint.ToString & ", "


                            sqlstr &= " '" & SqlLiteralText(ComputerName.ToString) & "', "
                            sqlstr &= " '" & SqlLiteralText(gUserName.ToString) & "' ; "
                            sqlstr &= "SELECT @MDDID = @@identity;"
                            IsModel = ""
                            ' Position rows are written only when positions were found. sqlstr1
                            ' from the chosen case is reused as the source, and Replace prepends
                            ' the order id and @MDDID to its column list. String.Replace is
                            ' case-sensitive, so only the uppercase leading SELECT changes; the
                            ' lowercase and mixed-case subqueries are left intact.
                            If strTeethPos <> "" Then
                                sqlstr &= " Insert " & NowTable & "MDDPosition (MID,MDDID,TPosition)  " & sqlstr1.Replace("SELECT", "SELECT " & orderProcedureDetail.getOrderID.ToString & ",@MDDID,")
                            End If

                            ' The log call runs outside the SQL batch, so it is written for each
                            ' product even if the batch later fails to execute.
                            SaveOperatMDDetailLog(orderProcedureDetail.getOrderID, GetFirstRecord("select factureno from mechanic where id =" & orderProcedureDetail.getOrderID & "", 0, 0), productProcedureDetail.getProductName, TeethPos, 0.0, 1, txtEName.Text, "流程扫描 增加前牙:" & FrontPoint & "后牙:" & AfterPoint & "基牙:" & BasePoint & "缺失牙:" & LostPoint & "总牙数:" & TeethPos, ProcedureName)

                        Next
                    Next '产品index

                    ' After all products, the process row is marked finished. The jaw index is
                    ' stored and the jaw text is prefixed to the remark. The WHERE id uses the
                    ' same three-way choice as MPIDStr, ending in a statement separator.
                    If (IsNormalFinished) Then
                        oldArr.Add(orderProcedureDetail.getOrderID)
                        MPIDStr = "0;"

                        If orderProcedureDetail.getIsFinished = 0 Then
                            MPIDStr = orderProcedureDetail.getProcedureID.ToString & " ;"
                        ElseIf orderProcedureDetail.getIsFinished = -1 Then
                            MPIDStr = " @procedureID ;"
                        End If

                        sqlstr &= "UPDATE " & NowTable & "mprocedure SET isfinished = 1, UpOrDown=" & MD_INDEX & ",Remark='" & UpDown & "'+ Remark ,"
                        sqlstr &= " ftime = dateadd(n," & CStr(DiffMinutes) & ",getdate()), "
                        sqlstr &= " ename = @EName, "
                        sqlstr &= " assessor = @Assessor "
                        sqlstr &= " WHERE id = " & MPIDStr


                    End If
                    ' The four named parameters are bound once and shared by every statement in
                    ' the batch. @DName and @Dept both come from the department text box.
                    If (sqlstr <> String.Empty) Then
                        srCmd = New SqlClient.SqlCommand(sqlstr, Conn_New)
                        srCmd.Parameters.AddWithValue("@EName", UserName)
                        srCmd.Parameters.AddWithValue("@Assessor", txtAssessorName.Text)
                        srCmd.Parameters.AddWithValue("@DName", deptName)
                        srCmd.Parameters.AddWithValue("@Dept", Trim(txtDept.Text))
                        Try
                            ' Finally closes the connection even on an exception or an early exit.
                            ' This Exit Function returns the function's own default value, False,
                            ' and skips the progress-bar reset and the MTryBackState update.
                            If srCmd.ExecuteNonQuery() < 0 Then
                                MessageBox.Show("写入工序失败！")
                                isSave = False
                                Exit Function
                            End If
                        Finally
                            If Conn_New.State = ConnectionState.Open Then
                                Conn_New.Close()
                            End If
                        End Try
                        ' Redo details are flagged only after the order's batch has been executed.
                        ChangeInternalRedoState(ProcedureName, orderProcedureDetail.getOrderID)
                    End If
                Next
                par.Value = par.Value + 1
            Next
        End If


        ' For saved orders, the try-back state for this process moves from 0 to 1. sFNO is rebuilt
        ' from the saved order ids only when it is empty.
        If oldArr.Count > 0 Then
            If sFNO = "" Then
                For oldi As Integer = 0 To oldArr.Count - 1
                    If sFNO = "" Then
                        sFNO = oldArr(oldi)
                    Else
                        sFNO = sFNO & "," & oldArr(oldi)
                    End If

                Next
            End If

            modDataBase.executeSQL("update MTryBackState set State=1 where MID in (" & sFNO & ") and State=0 and Dept='" & SqlLiteralText(ProcedureName) & "'")
        End If

        par.Visible = False
        par.Value = 0
        Return isSave
    End Function

    ''' <summary>
    ''' Updates the pending redo-detail rows of one order in place, one row at a time, through an
    ''' updatable ADO recordset on cnnGlobal. The same UpOrDownStr filter that chose the jaw in
    ''' saveProcess decides which flags are set.
    ''' </summary>
    Private Function ChangeInternalRedoState(ByVal ProcedureName As String, ByVal MID As Integer)
        Dim sqlstr1 As String = ""
        Dim Mrs As New ADODB.Recordset
        Dim i As Integer = 0
        sqlstr1 = " Select ID,Up,Down,IsRedo,InternalRedoID From " & NowTable & "InternalRedoDetail  where ProcessName='" & SqlLiteralText(ProcedureName) & "' and (IsRedo=0 or IsRedo is null) " & UpOrDownStr & " and InternalRedoID in (select ID from " & NowTable & "InternalRedo  where OrderID=" & MID & ") "
        Mrs.Open(sqlstr1, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If Mrs.RecordCount > 0 Then
            For i = 0 To Mrs.RecordCount - 1

                ' An upper-jaw scan sets Up. The redo counts as complete (IsRedo 1) when Down was
                ' already done, or when JudgeInternalRedo finds the redo has nothing outside the
                ' current positions; in that case Down is set as well.
                If UpOrDownStr.IndexOf("1") >= 0 Then
                    If Mrs.Fields("Down").Value = 1 Then
                        Mrs.Fields("Up").Value = 1
                        Mrs.Fields("IsRedo").Value = 1
                    Else
                        Mrs.Fields("Up").Value = 1
                        If JudgeInternalRedo(Mrs.Fields("InternalRedoID").Value) Then
                            Mrs.Fields("IsRedo").Value = 1
                            Mrs.Fields("Down").Value = 1
                        End If
                    End If

                ElseIf UpOrDownStr.IndexOf("2") >= 0 Then
                    ' This mirrors the upper-jaw case: set Down, and complete the redo when Up is
                    ' already set or JudgeInternalRedo returns True.
                    If Mrs.Fields("Up").Value = 1 Then
                        Mrs.Fields("Down").Value = 1
                        Mrs.Fields("IsRedo").Value = 1
                    Else
                        Mrs.Fields("Down").Value = 1
                        If JudgeInternalRedo(Mrs.Fields("InternalRedoID").Value) Then
                            Mrs.Fields("IsRedo").Value = 1
                            Mrs.Fields("Up").Value = 1
                        End If
                    End If
                Else
                    ' With no jaw filter, both jaws and the redo are completed at once.
                    Mrs.Fields("Up").Value = 1
                    Mrs.Fields("Down").Value = 1
                    Mrs.Fields("IsRedo").Value = 1
                End If
                ' Update writes the row's changes before MoveNext leaves it.
                Mrs.Update()
                Mrs.MoveNext()
            Next

        End If

        Mrs.Close()
    End Function
    ''' <summary>
    ''' Returns True when every product of the redo falls inside the current position filter.
    ''' MDetailTPositionStr is written against TPosition, so it is renamed to TeethPosition for
    ''' internalredoproduct. For example, 4 products all matching leaves 0 outside and returns True;
    ''' one non-matching product returns False.
    ''' </summary>
    Private Function JudgeInternalRedo(ByVal InternalRedoID As Integer) As Boolean
        JudgeInternalRedo = False
        Dim sqlstr1 As String = ""

        '产品个数
        sqlstr1 = " select count(id) from " & NowTable & "internalredoproduct where internalredoid= " & InternalRedoID _
            & " and id not in ( select id from " & NowTable & "internalredoproduct where  internalredoid= " & InternalRedoID & MDetailTPositionStr.Replace("TPosition", "TeethPosition") & "  )"

        If GetFirstRecord(sqlstr1, 1, 0) <= 0 Then
            JudgeInternalRedo = True
        Else
        End If
    End Function

    ''' <summary>
    ''' Doubles single quotes so the text can sit inside a '...' SQL literal; for example, a'b
    ''' becomes a''b. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlLiteralText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function
End Class
