' Looks up and validates production orders in the mechanic table, resolves product prices from
' system settings, prints delivery documents through a template library, and writes automatic
' disinfection and QC process records. getOrderID turns an order or box number into an id, asking
' the user to choose when the number is ambiguous. It then rejects delivered, cancelled, trial or
' already-inspected orders and applies the send-month check. InsertDisnfect reads SystemSet rows
' to pick a department, gets an employee from getDeptEmploy, and inserts a linked mprocedure and
' Disinfect pair in one batch. GetDinstinctEndTime returns minutes until the latest outbound
' disinfection ends, in the same minute unit that InsertDisnfect takes as DiffTime.
Imports ADODB
Partial Module modGlobalFunction

    ''' <summary>通过订单取ID</summary>
    ''' <param name="msg">
    ''' 0：不显示
    ''' 1：没有找到订单
    ''' </param>
    ''' <param name="k">
    ''' 0：附加录入
    ''' 1：生产录入
    ''' </param>
    Public Function getOrderID(ByVal orderNO As String, Optional ByRef msg As Integer = 0, Optional ByVal k As Integer = 0, Optional ByVal NotMonth As Boolean = True, Optional ByVal IsProductFinish As Integer = 0, Optional ByRef ReDoKind As Integer = -1) As Integer
        Dim sql As String
        Dim dt As New DataTable
        Dim i As Integer
        Dim orderID As Integer = 0
        Dim list As New ArrayList
        Try

            ' k=-2 扫描盒子 ; 
            sql = "DECLARE @orderNO AS varchar(50); "
            ' orderNO is embedded as a string literal with single quotes doubled, so O'1 becomes
            ' 'O''1'; the query then compares against the variable.
            sql = sql & "SET @orderNO = '" & Replace(orderNO, "'", "''") & "' "

            sql = sql & "SELECT  id ,Isnull(Finished,0) Finished  "
            sql = sql & "FROM mechanic "

            ' Any nonzero k, including the -2 box scan noted above, matches boxno; only k = 0
            ' matches factureno.
            If k <> 0 Then
                sql = sql & "WHERE boxno = @orderNO   "
            Else
                sql = sql & "WHERE factureno = @orderNO   "
            End If
            ' Sorting by Finished puts lower status values first, so when several candidates
            ' remain, list(0) is the one with the lowest Finished.
            sql = sql & " Order by Finished ; "

            dt = DataS(sql)
            If dt.Rows.Count > 0 Then
                If dt.Rows.Count > 1 Then
                    list.Clear()
                    For i = 0 To dt.Rows.Count - 1
                        ' Statuses 1 and 5 count as delivered here and in the second check below;
                        ' only rows with other statuses are candidates.
                        If dt.Rows(i)("Finished") <> 1 And dt.Rows(i)("Finished") <> 5 Then list.Add(i)
                    Next
                    ' A single undelivered match is taken directly; with none, the function
                    ' returns 0 after a message, and msg is left unchanged on that path.
                    If list.Count = 1 Then
                        orderID = dt.Rows(CInt(list(0)))(0)
                    ElseIf list.Count <= 0 Then
                        MsgBox("订单已交货！")
                        Exit Function
                    ElseIf k = 0 Then
                        Dim frmsel As New frmSelectNO
                        frmsel.strFNO = Trim(orderNO)
                        frmsel.ShowDialog()
                        If frmsel.intResult = 0 Then
                            dt.Dispose()
                            frmsel.Dispose()
                            Exit Function
                        Else
                            orderID = frmsel.intFID
                            frmsel.Dispose()
                        End If

                    ElseIf list.Count > 0 Then
                        ' For nonzero k with several candidates, the first candidate (lowest
                        ' Finished) is used without asking.
                        orderID = dt.Rows(CInt(list(0)))(0)
                    Else
                        If MsgBox("盒号无效！") = MsgBoxResult.Ok Then msg = 1
                    End If
                Else
                    ' On the single-row path i is still 0, so this reads the only row; Finished =
                    ' -1 marks an order not yet saved and yields 0 with msg = 1.
                    If dt.Rows(i)("Finished") = -1 Then
                        If MsgBox("订单号未在订单录入界面进行保存！") = MsgBoxResult.Ok Then msg = 1
                        Return 0
                    End If
                    orderID = dt.Rows(0)(0)

                End If
            Else
                If MsgBox("订单号无效！") = MsgBoxResult.Ok Then msg = 1
                Exit Function
            End If

            ' Re-reads the chosen id so the state checks also cover an id picked in frmSelectNO;
            ' column 0 is finished, 1 trystate, 2 IsCancel.
            dt = DataS("select isnull(finished,0),isnull(trystate,0),Isnull(IsCancel,0),Isnull(ProductFinish,0) ProductFinish,isnull(ReDoKind,-1) ReDoKind  from mechanic where id =" & orderID & " ")
            If dt.Rows.Count > 0 Then
                ' Checks run in order: delivered, cancelled (IsCancel = 1), on trial (trystate =
                ' 2), then product inspection only when IsProductFinish is 1; the first one that
                ' fails sets msg = 1 and returns 0.
                If dt.Rows(0)(0) = 1 Or dt.Rows(0)(0) = 5 Then
                    MsgBox("该订单已经交货！")
                    msg = 1
                    Exit Function
                ElseIf dt.Rows(0)(2) = 1 Then
                    MsgBox("该订单已经退模不允许扫描！")
                    msg = 1
                    Exit Function
                ElseIf dt.Rows(0)(1) = 2 Then
                    MsgBox("试戴中的订单不允许扫描！")
                    msg = 1
                    Exit Function
                ElseIf IsProductFinish = 1 Then
                    If dt.Rows(0)("ProductFinish") = 1 Then
                        MsgBox("已经进行过成品检验，不允许扫描！")
                        msg = 1
                        Exit Function
                    End If
                End If
                ' ReDoKind goes back to the caller by reference and is -1 when the column is null.
                ReDoKind = dt.Rows(0)("ReDoKind")
            End If

            ' NotMonth defaults to True, so the send-month check runs unless the caller turns it
            ' off; a True result rejects the order with msg = 1.
            If NotMonth Then
                If JudgSendmonthIsCheck(orderID) Then
                    msg = 1
                    Exit Function
                End If
            End If


            Return orderID
        Catch ex As Exception
            ' Any exception is shown in full and becomes a return of 0, the same value as not
            ' found.
            MessageBox.Show(ex.ToString)
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Returns the state of the newest AskQues row for MID (highest id): 0 only when its AQState is
    ''' 0, and 1 when there is no row or any other state.
    ''' </summary>
    Public Function AskOrQuesSate(ByVal MID As Integer) ' 0 不可使用 1 可以使用
        Dim sql As String = ""
        Dim DTask As New DataTable
        Dim State As Integer = 1
        sql = " Select top 1 AQState from AskQues Where MID =" & MID & " order by id Desc "
        DTask = DataS(sql)
        If DTask.Rows.Count > 0 Then
            If DTask.Rows(0)("AQState") = 0 Then
                State = 0
            Else
                State = 1
            End If
        End If
        Return State
    End Function

    ''' <summary>
    ''' Fills Price and RPrice by reference; ProPriceKind chooses the source: 0 uses the
    ''' hospital-specific PValue only, 1 always replaces it with the Product price, and any other
    ''' value uses Product only when the PValue Price is not above zero.
    ''' </summary>
    Public Function selectRPriceOrPrice(ByRef Price As Decimal, ByRef RPrice As Decimal, Optional ByVal cboPro As String = "", Optional ByVal cboHName As String = "")
        Price = 0
        RPrice = 0
        Dim IsUnRemind As Integer = 1
        Dim ProPriceKind As Integer = 0
        Dim rs As New Recordset
        Dim strSql As String
        strSql = "select Value1 from SystemSet where kind='ProPriceKind'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Settings are used only when exactly one row is reported; otherwise the defaults stay,
        ' ProPriceKind 0 and IsUnRemind 1.
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If IsNumeric(rs.Fields(0).Value) Then
                    ProPriceKind = rs.Fields(0).Value
                End If
            End If
        End If
        rs.Close()

        strSql = "select Value1,Value2 from SystemSet where kind='UnDefRemind'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(1).Value) Then
                If IsNumeric(rs.Fields(1).Value) Then
                    ' A UnDefRemind Value2 of "1" keeps the missing-price reminder on, any other
                    ' numeric value turns it off, and null or non-numeric leaves it on.
                    If rs.Fields(1).Value = "1" Then
                        IsUnRemind = 1
                    Else
                        IsUnRemind = 0
                    End If
                End If
            End If
        End If
        rs.Close()

        ' Price for this product at the hospital named cboHName; with no match both values stay 0.
        strSql = "select Isnull(Price,0),Isnull(RPrice,0) RPrice from PValue where PName='" & Replace(cboPro, "'", "''") & "' and HID in (select ID from Hospital where Name='" & Replace(cboHName, "'", "''") & "')"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            rs.MoveFirst()
            Price = rs.Fields(0).Value
            RPrice = rs.Fields(1).Value
        End If
        rs.Close()
        If ProPriceKind = 0 Then
            If IsUnRemind = 1 Then
                If Price = 0 And RPrice = 0 And cboPro <> "" Then
                    MsgBox("当前产品没有定价，请和管理员联系。")
                End If
            End If
        Else
            If ProPriceKind = 1 Then

            Else
                ' Example: with ProPriceKind 2 and a PValue Price of 80 the jump keeps 80; with a
                ' Price of 0 the Product price replaces both values.
                If Price > 0 Then GoTo gotoL
            End If
            strSql = "select Price from Product where Name='" & Replace(cboPro, "'", "''") & "'"
            rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                If Not IsDBNull(rs.Fields(0).Value) Then
                    Price = rs.Fields(0).Value
                    ' Product holds a single price, so Price and RPrice both receive it.
                    RPrice = rs.Fields(0).Value

                End If
            End If
            rs.Close()
            If IsUnRemind = 1 Then
                If Price = 0 And RPrice = 0 And cboPro <> "" Then
                    MsgBox("当前产品没有定价，请和管理员联系。")
                End If
            End If
gotoL:
        End If
    End Function

    '按本机设置的单据格式（set.xml SendPrint 下的 strKind：DeliverNo 快递单，Invoice 发货单）打印订单
    Public Sub PrintSendNum(ByVal MidlistForthis As List(Of String), ByVal printPreview As System.Windows.Forms.PrintPreviewDialog, Optional ByVal strKind As String = "DeliverNo")
        Try
            Dim i As Integer
            Dim NowPrint As Integer = 0
            Dim AddControl As DentalLibrary.ClassAddControl
            Dim RDTask As New DataTable
            Dim strTemp As String = ""
            Dim xmlFile As New DentalLibrary.xmlfile.SaveXmlFile(Application.StartupPath & "\set.xml")
            Dim DeliverPrint As String = ""
            ' The printer comes from SendPrint/DeliverPrint only when a DeliverPrint node exists;
            ' an empty value leaves the library's printer setting untouched.
            If xmlFile.IsExistsXmlNode("DeliverPrint") Then DeliverPrint = xmlFile.ReadXmlNodeValue("SendPrint", "DeliverPrint")
            ' strKind names the node under SendPrint whose value is a template id; a missing node
            ' or a value that Val reads as 0 stops before printing.
            If xmlFile.IsExistsXmlNode(strKind) Then
                NowPrint = Val(xmlFile.ReadXmlNodeValue("SendPrint", strKind))
            Else
                MsgBox("未指定打印格式，请在本机设置中进行指定！")
                Exit Sub
            End If
            If NowPrint = 0 Then
                MsgBox("未指定打印格式，请在本机设置中进行指定！")
                Exit Sub
            End If


            ' The template id must equal an mbid in tb_mb, otherwise the user is told and nothing
            ' prints.
            RDTask = DataS("Select MBName,mbid from tb_mb")
            If RDTask.Rows.Count > 0 Then
                For i = 0 To RDTask.Rows.Count - 1
                    If RDTask.Rows(i)(1) = NowPrint Then

                        GoTo gotoL
                    End If
                Next
                MsgBox("指定打印格式不存在，请在本机设置中进行指定！")
                Exit Sub
            Else
                MsgBox("未设定打印格式！")
                Exit Sub
            End If
gotoL:
            ' MBid, NowOperator and printername are set on the class itself, while MidList and
            ' MidListCopy belong to this instance and both receive every order id before my()
            ' builds the document.
            AddControl = New DentalLibrary.ClassAddControl
            AddControl.MidList = New List(Of String)
            DentalLibrary.ClassAddControl.MBid = NowPrint
            AddControl.MidList.Clear()
            AddControl.MidListCopy.Clear()
            For i = 0 To MidlistForthis.Count - 1
                AddControl.MidList.Add(MidlistForthis(i))
                AddControl.MidListCopy.Add(MidlistForthis(i))
            Next
            AddControl.my()
            DentalLibrary.ClassAddControl.NowOperator = gUserName
            If DeliverPrint <> "" Then DentalLibrary.ClassAddControl.printername = DeliverPrint

            strTemp = xmlFile.ReadXmlNodeValue("Remind", "BookingPrint")
            ' Remind/BookingPrint is read as a three-character flag string, and only a third
            ' character of "1" shows a preview first; Cancel clears both lists and nothing prints,
            ' otherwise my() is called again and the document prints.
            If strTemp.Length = 3 Then
                If strTemp.Substring(2, 1) = "1" Then
                    AddControl.my()
                    printPreview.Document = AddControl.MyPrintD
                    Dim dr As System.Windows.Forms.DialogResult = printPreview.ShowDialog()
                    If dr = DialogResult.Cancel Then
                        AddControl.MidList.Clear()
                        AddControl.MidListCopy.Clear()
                    Else
                        AddControl.my()
                        AddControl.MyPrintD.Print()
                    End If
                Else
                    AddControl.my()
                    AddControl.MyPrintD.Print()
                End If
            Else
                AddControl.my()
                AddControl.MyPrintD.Print()
            End If


        Catch ex As Exception
            ' Only the message is shown, and the exception is not rethrown.
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub Swap(ByRef i As Integer, ByRef j As Integer)
        Dim k As Integer
        k = i
        i = j
        j = k
    End Sub

    ''' <summary>
    ''' Records an automatic disinfection step for order MID, where Kind 0 is inbound and 1
    ''' outbound; for outbound without IsQC it first records a direct-out process and its QC items.
    ''' </summary>
    Public Sub InsertDisnfect(ByVal MID As Integer, ByVal Kind As Integer, Optional ByVal DiffTime As Double = 0, Optional ByVal IsQC As Boolean = False)
        Dim sql As String = ""
        Dim DeptForThis As String = ""
        Dim n As Integer = 0
        Dim strTemp As String = ""
        Dim Start As Date
        Dim Stop1 As Date
        Dim Dept11 As String = ""
        Dim times As Double = 30
        Dim nowDept As String = ""
        ' DirectOut's Value1 names the department for the direct-out step; a blank value skips
        ' that step.
        Dim tempdept As String = GetFirstRecord("select top 1 Isnull(Value1,0) from systemset where kind='DirectOut' ", 0, 0)
        Dim oo As String = ""
        Dim NewDept As String = ""
        Dim dtEmploy As New DataTable
        Dim i As Integer = 0
        ' Nothing is recorded unless IsAutoQC's Value2 is above zero.
        If CDbl(GetFirstRecord("select Isnull(value2,0) from SystemSet where kind ='IsAutoQC'", 1, 0)) <= 0 Then Exit Sub
        ' QCPerson supplies a fixed employee and new department; when its employee is empty, a
        ' random employee of the DirectOut department is used.
        dtEmploy = DataS("select top 1 Isnull(Value1,''),Isnull(Value2,'') from systemset where kind='QCPerson'")
        If dtEmploy.Rows.Count > 0 Then
            oo = dtEmploy.Rows(0)(0)
            NewDept = dtEmploy.Rows(0)(1)
        End If
        If Kind = 1 And Not IsQC Then
            If Trim(tempdept) = "" Then GoTo jkL
            If oo = "" Then oo = getDeptEmploy(tempdept, "")
            ' The DName passed is a NewDept linked through NewDeptProcedure to the DirectOut
            ' department; the number RecordProcess returns goes to QCItems along with a time
            ' offset of DiffTime + 2.
            n = RecordProcess(MID, GetFirstRecord("Select top 1 Isnull(nd.DName,'') DName  from NewDept nd join  NewDeptProcedure ndp on nd.ID =ndp.NewDID  where PID in(Select id from Dept where Name ='" & Replace(tempdept, "'", "''") & "') ", 0, 0), oo, oo, tempdept, DiffTime, 1, 1, NewDept)

            QCItems(MID, tempdept, 3, oo, n, DiffTime + 2)

        End If
jkL:
        ' Each DisinfectDept row maps Value1 "1" to inbound and "2" to outbound; Name comes back
        ' empty for a department whose IsExist is 1, and when several rows match the last one
        ' wins.
        strTemp = "Select Isnull((select Name from Dept Where IsExist<>1 and SystemSet.PID=Dept.ID),'') Name,Value1 , Isnull((select top 1 (select  DName from NewDept where NewDept.ID =NewDID ) from NewDeptProcedure np  where np.PID =SystemSet.PID),'') DName from SystemSet where Kind='DisinfectDept' "
        Dim deptList As New DataTable
        deptList = DataS(strTemp)
        If deptList.Rows.Count > 0 Then
            For n = 0 To deptList.Rows.Count - 1
                If deptList.Rows(n)("Value1") = "1" And Kind = 0 Then
                    nowDept = deptList.Rows(n)("Name")
                    Dept11 = deptList.Rows(n)("DName")
                End If
                If deptList.Rows(n)("Value1") = "2" And Kind = 1 Then
                    nowDept = deptList.Rows(n)("Name")
                    Dept11 = deptList.Rows(n)("DName")
                End If
            Next
        End If

        If Kind = 1 Then

            DeptForThis = "出厂消毒"

        Else

            DeptForThis = "入厂消毒"

        End If
        ' With no configured department nothing is written.
        If nowDept = "" Then Exit Sub
        ' An existing Disinfect row for this order and kind ends the call, so each order gets at
        ' most one automatic record per kind.
        If GetFirstRecord("Select ID from Disinfect Where MID =" & MID & " and OperateKind=" & Kind, 1, 0) > 0 Then Exit Sub

        strTemp = "select value1 from SystemSet where Kind='DisinfectTime'"
        ' DisinfectTime holds the duration in minutes; zero or negative falls back to 30.
        times = GetFirstRecord(strTemp, 1, 0)
        If CDec(times) <= 0 Then times = 30

        ' oo is replaced here, so the QCPerson employee applied only to the direct-out step.
        oo = getDeptEmploy(nowDept, "")
        ' Server time plus a random 0 to 9 minutes, then DiffTime + 2 more, gives Start; with
        ' DiffTime 5 and a random 3, Start is 10 minutes from now and, with 30-minute times, Stop1
        ' is 40 minutes from now.
        Dim NowTime As Date = Convert.ToDateTime(GetFirstRecord("select dateadd(n,floor(rand()*10),GETDATE())", 0, 0))
        Dim start1 = NowTime.AddMinutes(DiffTime + 2)
        ' Start passes through a yyyy-MM-dd HH:mm:ss string, so fractional seconds are dropped.
        Start = start1.ToString("yyyy-MM-dd HH:mm:ss")

        Stop1 = Start.AddMinutes(times)
        sql = "DECLARE @procedureID int;"
        sql = sql & "SET @procedureID = 0; "

        ' Both inserts run in one batch so that @@identity can link the Disinfect row's MPID to
        ' the mprocedure row just inserted.
        sql = sql & "INSERT INTO mprocedure (MID, DName,EName,OTime, STime, ETime, FTime, OName, Remark, IsFinished, Assessor, Accepter, IsRedo, DProcedure,UpOrDown ,PTime) "
        sql = sql & "SELECT '" & MID.ToString & "', "
        sql = sql & "    '" & Replace(Dept11, "'", "''") & "', "
        sql = sql & "    '" & Replace(oo, "'", "''") & "', "
        sql = sql & "     '" & Start & "', "
        sql = sql & "     '" & Start & "' , "
        sql = sql & "     getdate(), "
        sql = sql & "     '" & Stop1 & "', "
        sql = sql & "    '" & Replace(oo, "'", "''") & "', '" & Replace(DeptForThis, "'", "''") & "', 1, "
        sql = sql & "    '" & Replace(oo, "'", "''") & "', "
        sql = sql & "    '" & Replace(oo, "'", "''") & "', null , "
        sql = sql & "    '" & Replace(nowDept, "'", "''") & "' , "
        sql = sql & "    '3' , "
        sql = sql & "    getdate()  "
        sql = sql & "SELECT @procedureID = @@identity;"

        ' ECode is the Name of the employee whose othername equals oo.
        sql = sql & " insert into Disinfect (MID,Dept,ECode,EName,STime,ETime,OperateKind,MPID) " & _
                                   " Values (" & MID & ",'" & Replace(nowDept, "'", "''") & "','" & Replace(CStr(GetFirstRecord("Select Name from employ Where othername='" & Replace(oo, "'", "''") & "' ", 0, 0)), "'", "''") & "','" & Replace(oo, "'", "''") & "','" & Start & "','" & Stop1 & "' ," & Kind & " ,@procedureID) ;"

        ' A failed batch only shows a message to the user.
        If Not executeSQL(sql) Then
            MsgBox("自动消毒记录失败！")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Picks a random employee with Worked = '在职' in the named department: the server draws a
    ''' number from 1 to their count, takes that many rows and returns the last OtherName, falling
    ''' back to Person and then gUserName.
    ''' </summary>
    Public Function getDeptEmploy(ByVal Dept As String, Optional ByVal Person As String = "")
        Dim DT As New DataTable
        Dim sql As String = ""
        Dim Result As String = ""
        ' Example: with 4 matching employees, rand() * 4 = 2.3 rounds up to 3, so the third row in
        ' the query's unordered order is taken; with none the count is 0, top 0 returns nothing,
        ' and a fallback is used.
        Dim strCount As Integer = GetFirstRecord("Select cast(ceiling(rand() *  (select count (e.id) from employ e join EmployProduce ep on e.id =ep.EID   where  Worked='在职' And PID in(Select ID from Dept where Name ='" & Replace(Dept, "'", "''") & "'))) as int)", 1, 0)

        sql = "select top " & strCount & " OtherName    from employ e join EmployProduce ep on e.id =ep.EID    where  Worked='在职' And PID in(Select ID from Dept where Name ='" & Replace(Dept, "'", "''") & "')"
        DT = DataS(sql)
        If DT.Rows.Count > 0 Then Result = DT.Rows(DT.Rows.Count - 1)(0)
        If Result = "" Then Result = Person
        If Result = "" Then Result = gUserName
        Return Result

    End Function


    ''' <summary>
    ''' Minutes from now until the latest outbound Disinfect ETime for MID, plus one; 0 when none
    ''' exists or it has passed, so an ETime 12 minutes ahead gives 13 and one 5 minutes ago gives
    ''' 0.
    ''' </summary>
    Public Function GetDinstinctEndTime(ByVal MID As Integer) As Double
        Dim Stop1 As String = ""
        Dim Result As Double = 0
        Stop1 = GetFirstRecord("select ETime  from Disinfect where OperateKind =1 and MID =" & MID & " Order by ETime Desc ", 0, 0)
        If Stop1 <> "" Then
            Result = GetFirstRecord("Select DATEDIFF(N,GETDATE(),'" & Stop1 & "')", 1, 0)
            If Result < 0 Then
                Result = 0
            Else
                Result = Result + 1
            End If
        End If
        Return Result

    End Function
End Module
