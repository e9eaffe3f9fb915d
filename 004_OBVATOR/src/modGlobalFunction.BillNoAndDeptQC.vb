' Shared helpers that generate daily bill numbers, check input for special characters, and run
' automatic process quality checks for a batch of orders. AutoGetBillNo reserves each number by
' inserting a row that holds only that number into Buy or Sale, inside a transaction on cnnGlobal.
' DeptQC finds the next department that is quality checked and picks a checker. For each order it
' then calls RecordProcess to save a process record and passes the returned ID to QCItems, which
' writes the passing check rows. Every stored time is the database server's clock plus a minute
' offset built from the global NTime and the caller's BlnTime.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Transactions
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing
Imports ClsProductPart


Imports System.Windows.Forms
Imports ADODB
Partial Module modGlobalFunction
#Region "定义全局三个实用方法"

#Region "自动取得单据号"

    ''' <summary>
    ''' 自动生成单据号
    ''' </summary>
    ''' <param name="ID">返回新单号的ID</param>
    ''' <param name="BillKind">单据类型 0 送货单,保存入Buy,其他 生产单,保存入主表Sale</param>
    ''' <param name="IsReturn">是否退货单</param>
    ''' <returns>新单号</returns>
    Public Function AutoGetBillNo(ByRef ID As Integer, ByVal BillKind As String, ByVal IsReturn As Boolean) As String

        ' A number is an eight-character prefix plus a sequence padded to three digits. The prefix
        ' is two letters and yyMMdd from the server date: Buy uses RK, or TK for returns, and Sale
        ' uses CK, or TK for returns. The last number with today's prefix is parsed and the next
        ' free sequence is found. A row holding that number is inserted before commit so the
        ' number is taken, and the row's ID comes back through ID. For example, RKyyMMdd005 leads
        ' to RKyyMMdd006.
        Dim intIndex As Integer

        '单据号,主要是取得21070205
        Dim strDayToMonth As String = ""
        Dim strYear As String
        Dim strmonth As String
        Dim strday As String

        Dim rs As New ADODB.Recordset '判断单号的序号
        '用于判断单号是否存在
        Dim rs_exists As New ADODB.Recordset

        Dim intCount As Integer = 1
        Dim TestMax As Integer = 0

        Dim DDate As Date = Nothing
        Dim SQL As String = ""

        ' Server time is used so every client builds the same date part regardless of its local
        ' clock.
        DDate = GetFirstRecord("select getdate() ", 0, 0)

        ''取得年份的后两位
        strYear = Microsoft.VisualBasic.Mid(DDate.Year.ToString, 3, 2)
        '取得月份,不足以两位数补0
        strmonth = DDate.Month.ToString
        ' Month and day are zero-padded so the prefix is always eight characters, which the
        ' Mid(...,9) and Left(...,8) calls below depend on.
        If strmonth.Length = 1 Then
            strmonth = "0" & strmonth
        End If
        '取得日期,不足以两位数补0
        strday = DDate.Day.ToString
        If strday.Length = 1 Then
            strday = "0" & strday
        End If

        ' BillKind is a string compared with the number 0, so it is converted to a number: "0"
        ' selects Buy and any other number selects Sale. A non-numeric string throws here, before
        ' any transaction starts.
        If BillKind = 0 Then
            ' One Try covers both Buy branches, so the Catch below rolls back whichever
            ' transaction was begun.
            Try
            If IsReturn Then

                '开始事务
                cnnGlobal.BeginTrans()


                '单号加上年月日
                strDayToMonth = "TK" & strYear & strmonth & strday
                '设置数据集合
                SQL = "SELECT TOP 1 BillNo FROM Buy WHERE BillNo LIKE '" & strDayToMonth & "%' ORDER BY ID DESC"
                ' Ordering by ID rather than BillNo returns the most recently inserted number with
                ' today's prefix, whatever its sequence.
                rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                '判断是否存在单号
                If rs.RecordCount > 0 Then

                    '要把上一个单号的序号取出来

                    intIndex = CInt(Microsoft.VisualBasic.Mid(rs.Fields(0).Value.ToString, 9, rs.Fields(0).Value.ToString.Length - 8))

                    '循环,查找第一个可用的位置
                    Do
                        ' intCount grows by one after each taken number and is added to the
                        ' previous candidate. Starting from a last sequence of 5, the candidates
                        ' are 6, then 8, then 11.
                        intIndex = intIndex + intCount
                        ' The string is cut back to the eight-character prefix before each new
                        ' sequence is appended, so earlier candidates do not pile up.
                        strDayToMonth = Microsoft.VisualBasic.Left(strDayToMonth, 8)
                        ' The digit count minus one picks the padding: 7 becomes 007, 42 becomes
                        ' 042 and 123 stays as it is. An index of 1000 or more matches no case, so
                        ' the candidate tested is just the prefix.
                        Select Case intIndex.ToString.Length - 1
                            '1-3位数时,补齐到三位数
                            Case 0
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & "00" & intIndex

                            Case 1
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & "0" & intIndex
                            Case 2
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & intIndex

                        End Select
                        SQL = "SELECT ID FROM Buy WHERE BillNo ='" & strDayToMonth & "'"
                        rs_exists.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        '如果已存在,则继续循环,若不存在,则此编号可用
                        If rs_exists.RecordCount > 0 Then
                            intCount = intCount + 1
                            ' The same Recordset object is reopened for every candidate, so it
                            ' must be closed before the next pass.
                            rs_exists.Close()
                        Else
                            Exit Do
                        End If
                    Loop

                    ' After Exit Do the recordset for the free number is still open and is closed
                    ' here.
                    rs_exists.Close()

                    '储存到数据库,保证多人操作情况下单号不会重复!
                    SQL = "INSERT INTO Buy (BillNo) VALUES ('" & strDayToMonth & "') "

                    executeSQL(SQL)
                    ' The new row's ID is taken as the highest ID in Buy, read on cnnGlobal inside the open
                    ' transaction (another connection does not see the uncommitted row), and handed back through
                    ' the ByRef ID.
                    ID = cnnGlobal.Execute("SELECT MAX(ID) FROM Buy").Fields(0).Value

                Else

                    ' No number exists yet for today, so the day starts at sequence 001.
                    strDayToMonth = strDayToMonth & "001"

                    SQL = "INSERT INTO Buy (BillNo) VALUES ('" & strDayToMonth & "') "
                    executeSQL(SQL)
                    ID = cnnGlobal.Execute("SELECT MAX(ID) FROM Buy").Fields(0).Value
                End If
                rs.Close()
                ' The commit follows the insert and the ID read, so both happen in the same
                ' transaction.
                cnnGlobal.CommitTrans()
            Else
                '开始事务
                cnnGlobal.BeginTrans()


                '单号加上年月日
                strDayToMonth = "RK" & strYear & strmonth & strday
                '设置数据集合
                SQL = "SELECT TOP 1 BillNo FROM Buy WHERE BillNo LIKE '" & strDayToMonth & "%' ORDER BY ID DESC"
                ' Same steps as the return branch above, with the prefix RK.
                rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                '判断是否存在单号
                If rs.RecordCount > 0 Then

                    '要把上一个单号的序号取出来

                    intIndex = CInt(Microsoft.VisualBasic.Mid(rs.Fields(0).Value.ToString, 9, rs.Fields(0).Value.ToString.Length - 8))

                    '循环,查找第一个可用的位置
                    Do
                        intIndex = intIndex + intCount
                        strDayToMonth = Microsoft.VisualBasic.Left(strDayToMonth, 8)
                        Select Case intIndex.ToString.Length - 1
                            '1-3位数时,补齐到三位数
                            Case 0
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & "00" & intIndex

                            Case 1
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & "0" & intIndex
                            Case 2
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & intIndex

                        End Select
                        SQL = "SELECT ID FROM Buy WHERE BillNo ='" & strDayToMonth & "'"
                        rs_exists.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        '如果已存在,则继续循环,若不存在,则此编号可用
                        If rs_exists.RecordCount > 0 Then
                            intCount = intCount + 1
                            rs_exists.Close()
                        Else
                            Exit Do
                        End If
                    Loop

                    rs_exists.Close()

                    '储存到数据库,保证多人操作情况下单号不会重复!
                    SQL = "INSERT INTO Buy (BillNo) VALUES ('" & strDayToMonth & "') "

                    executeSQL(SQL)
                    ID = cnnGlobal.Execute("SELECT MAX(ID) FROM Buy").Fields(0).Value

                Else

                    strDayToMonth = strDayToMonth & "001"

                    SQL = "INSERT INTO Buy (BillNo) VALUES ('" & strDayToMonth & "') "
                    executeSQL(SQL)
                    ID = cnnGlobal.Execute("SELECT MAX(ID) FROM Buy").Fields(0).Value
                End If
                rs.Close()
                cnnGlobal.CommitTrans()
            End If
            Catch ex As Exception
                ' The rollback undoes the inserted row of the failed branch, and the original
                ' exception is then rethrown to the caller.
                cnnGlobal.RollbackTrans()
                Throw
            End Try

        Else

            Try
            ' The Sale branches repeat the Buy logic against the Sale table, using TK for returns
            ' and CK otherwise.
            If IsReturn Then

                '开始事务
                cnnGlobal.BeginTrans()


                '单号加上年月日
                strDayToMonth = "TK" & strYear & strmonth & strday
                '设置数据集合
                SQL = "SELECT TOP 1 BillNo FROM Sale WHERE BillNo LIKE '" & strDayToMonth & "%' ORDER BY ID DESC"
                rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                '判断是否存在单号
                If rs.RecordCount > 0 Then

                    '要把上一个单号的序号取出来

                    intIndex = CInt(Microsoft.VisualBasic.Mid(rs.Fields(0).Value.ToString, 9, rs.Fields(0).Value.ToString.Length - 8))

                    '循环,查找第一个可用的位置
                    Do
                        intIndex = intIndex + intCount
                        strDayToMonth = Microsoft.VisualBasic.Left(strDayToMonth, 8)
                        Select Case intIndex.ToString.Length - 1
                            '1-3位数时,补齐到三位数
                            Case 0
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & "00" & intIndex

                            Case 1
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & "0" & intIndex
                            Case 2
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & intIndex

                        End Select
                        SQL = "SELECT ID FROM Sale WHERE BillNo ='" & strDayToMonth & "'"
                        rs_exists.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        '如果已存在,则继续循环,若不存在,则此编号可用
                        If rs_exists.RecordCount > 0 Then
                            intCount = intCount + 1
                            rs_exists.Close()
                        Else
                            Exit Do
                        End If
                    Loop

                    rs_exists.Close()

                    '储存到数据库,保证多人操作情况下单号不会重复!
                    SQL = "INSERT INTO Sale (BillNo) VALUES ('" & strDayToMonth & "')"

                    executeSQL(SQL)
                    ID = cnnGlobal.Execute("SELECT MAX(ID) FROM Sale").Fields(0).Value

                Else

                    strDayToMonth = strDayToMonth & "001"

                    SQL = "INSERT INTO Sale (BillNo) VALUES ('" & strDayToMonth & "')"
                    executeSQL(SQL)
                    ID = cnnGlobal.Execute("SELECT MAX(ID) FROM Sale").Fields(0).Value
                End If
                rs.Close()
                cnnGlobal.CommitTrans()
            Else
                '开始事务
                cnnGlobal.BeginTrans()


                '单号加上年月日
                strDayToMonth = "CK" & strYear & strmonth & strday
                '设置数据集合
                SQL = "SELECT TOP 1 BillNo FROM Sale WHERE BillNo LIKE '" & strDayToMonth & "%' ORDER BY ID DESC"
                rs.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                '判断是否存在单号
                If rs.RecordCount > 0 Then

                    '要把上一个单号的序号取出来

                    intIndex = CInt(Microsoft.VisualBasic.Mid(rs.Fields(0).Value.ToString, 9, rs.Fields(0).Value.ToString.Length - 8))

                    '循环,查找第一个可用的位置
                    Do
                        intIndex = intIndex + intCount
                        strDayToMonth = Microsoft.VisualBasic.Left(strDayToMonth, 8)
                        Select Case intIndex.ToString.Length - 1
                            '1-3位数时,补齐到三位数
                            Case 0
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & "00" & intIndex

                            Case 1
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & "0" & intIndex
                            Case 2
                                '测试当前的单号是否已经被用过了,因为一些已经作废的单号可能空啦
                                strDayToMonth = strDayToMonth & intIndex

                        End Select
                        SQL = "SELECT ID FROM Sale WHERE BillNo ='" & strDayToMonth & "'"
                        rs_exists.Open(SQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        '如果已存在,则继续循环,若不存在,则此编号可用
                        If rs_exists.RecordCount > 0 Then
                            intCount = intCount + 1
                            rs_exists.Close()
                        Else
                            Exit Do
                        End If
                    Loop

                    rs_exists.Close()

                    '储存到数据库,保证多人操作情况下单号不会重复!
                    SQL = "INSERT INTO Sale (BillNo) VALUES ('" & strDayToMonth & "')"

                    executeSQL(SQL)
                    ID = cnnGlobal.Execute("SELECT MAX(ID) FROM Sale").Fields(0).Value

                Else

                    strDayToMonth = strDayToMonth & "001"

                    SQL = "INSERT INTO Sale (BillNo) VALUES ('" & strDayToMonth & "')"
                    executeSQL(SQL)
                    ID = cnnGlobal.Execute("SELECT MAX(ID) FROM Sale").Fields(0).Value
                End If
                rs.Close()
                cnnGlobal.CommitTrans()
            End If
            Catch ex As Exception
                cnnGlobal.RollbackTrans()
                Throw
            End Try

        End If
        ' This is the number that was just inserted; on the same path ID has been set through the
        ' ByRef parameter.
        Return strDayToMonth
    End Function

#End Region

#Region "判断是否存在特殊字符"

    '全局函数，判断当前输入是否为有效的字符串
    Public Function DetectionSpecialCharacter(ByVal Value As String) As Boolean
        ' Returns True as soon as Value contains any element of the global SpecialCharacter
        ' collection, and False otherwise. An empty string exits before a result is assigned, so
        ' it returns False. Passing Nothing fails at Value.Length.
        Dim i As Integer
        If Value.Length = 0 Then Exit Function
        For i = 0 To SpecialCharacter.Length - 1
            If Value.IndexOf(SpecialCharacter(i)) > -1 Then
                DetectionSpecialCharacter = True
                Exit Function
            End If
        Next
        DetectionSpecialCharacter = False
    End Function
#End Region

#Region " 部门过程质检 "

    '部门自动过程质检函数
    Public Function DeptQC(ByVal Mid As ArrayList, ByVal ListDept As String, ByVal Kind As Integer, _
    ByVal BlnTime As Decimal, ByRef LatDept As String, ByRef LastTime As Decimal, Optional ByVal EID As Integer = 0, Optional ByVal IsAutoFinish As String = "00") As Boolean
        ' Looks for the first department after ListDept in DOrder that is not marked ISExist = 1
        ' and that makes a product named like one of the orders' tooth kinds. If that department
        ' has ISQC = 1 and a checker is found, each order in Mid gets a process record and a
        ' passing check, optionally followed by Finish. LatDept and LastTime then report that
        ' department and its minute offset. Every path returns False, so callers learn the result
        ' only through LatDept and LastTime.
        Dim SQL As String = ""
        Dim i As Integer = 0
        Dim DT As New DataTable
        Dim DifferenceTime As Integer = 0
        Dim MPID As Integer = 0
        Dim NextDept As String = ""
        Dim Procedure As String = ""
        Dim Success As Boolean = True
        Dim CheckPerson As String = ""
        Dim Where As String = ""
        Dim AccerPer As String = ""
        Dim LeaderOtherName As String = ""  '部门主管
        Dim LeaderDept As String = ""
        Dim Value As Integer = 0
        Dim DT1 As DataTable
        Dim DTNext As DataTable '下一个部门的质检员
        Dim Top As Integer

        '自动按造部门流程顺序质检（设置为自动质检的部门）
        '根据部门流程的顺序质检
        'LatDept  质检到哪个部门，若为空则入口部门
        'Kind  质检方式，1、只质检齿牙部门，2、只检查齿根和义齿部门，3、检查所有的部门
        'EID 质检员ID ，默认为0，如果没有指定，则随机抽取员工（部门全部员工）

        DT.Rows.Clear()

        NextDept = ListDept

        ' The order IDs in Mid are joined into a comma list for an IN clause, so 12 and 15 become
        ' 12,15. An empty list returns False before any query runs.
        For i = 0 To Mid.Count - 1
            If Where = "" Then
                Where = CStr(Mid(i))
            Else
                Where = Where & "," & Mid(i)
            End If
        Next
        If Where.Trim = "" Then
            Return False
        Else
            ' Only departments with a DProduct row whose PName matches a toothkind in these
            ' orders' MDetail rows can be picked.
            Where = " and Exists (Select DID from DProduct where Exists (select toothkind from mdetail where mid in(" & Where & ") and PName=toothkind ) and DID =dept.ID ) "
        End If
        '获取当前部门的下一个部门
        DT1 = New DataTable
        DTNext = New DataTable

        '获取下一个部门信息
        SQL = " Select Top 1 ISQC,Name From Dept Where DOrder >(Select DOrder From Dept Where Name='" & Replace(ListDept, "'", "''") & "' " & _
            " And ISExist <>1 ) " & Where
        SQL = SQL & " And ISExist <>1 Order by DOrder "

        DT1 = GetDataResult(SQL).Tables(0)
        If DT1.Rows.Count > 0 Then
            ' Only a department flagged ISQC = 1 is checked. Otherwise LatDept ends up as ListDept
            ' and LastTime keeps the caller's value.
            If DT1.Rows(0).Item(0) = 1 Then

                '获取主管的信息
                SQL = "Select top 1 isnull(othername,'') othername ,Isnull(Dept,'') Dept  From employ where " & _
                    " Worked='在职' And Othername=(Select Value1 from systemset where kind='QCPerson' )  and ID in (Select EID From EmployProduce where PID = (Select ID From dept where name='" & Replace(DT1.Rows(0).Item(1).ToString, "'", "''") & "'))"
                ' First choice of checker: the active employee whose othername equals the QCPerson
                ' system setting and who is linked to the department through EmployProduce.
                DTNext = DataS(SQL)

                If DTNext.Rows.Count > 0 Then
                Else
                    SQL = ""
                    ' Second choice: the EID passed in, accepted only if that employee is active
                    ' and linked to the department. A match skips the random pick.
                    If EID > 0 Then
                        SQL = "Select top 1 isnull(othername,'') othername ,Isnull(Dept,'') Dept  From employ where " & _
                             " Worked='在职' and ID in (Select EID From EmployProduce where PID = (Select ID From dept where name='" & Replace(DT1.Rows(0).Item(1).ToString, "'", "''") & "'  And ISExist <>1)) And ID =" & EID
                        DTNext = DataS(SQL)
                        If DTNext.Rows.Count > 0 Then
                            GoTo Mark01
                        End If
                    End If


                    ' Random pick: ceiling(rand() * count) gives a number no greater than the
                    ' count of active employees, and the last of that many rows is used. With 5
                    ' employees and rand() = 0.43, ceiling(2.15) = 3, so the third row returned is
                    ' taken. With no employees the result is 0 and no row comes back.
                    Top = GetFirstRecord("Select cast(ceiling(rand() *  (select count (e.id) from employ e join EmployProduce ep on e.id =ep.EID   " & _
                        "where  Worked='在职' And PID in(Select ID from Dept where Name ='" & Replace(DT1.Rows(0).Item(1).ToString, "'", "''") & "' And ISExist <>1 ))) as int)", 1, 0)

                    SQL = "select top " & Top & " OtherName ,Isnull(Dept,'') Dept  " & _
                        " from employ e join EmployProduce ep on e.id =ep.EID   " & _
                        " where  Worked='在职' And PID in(Select ID from Dept where Name ='" & Replace(DT1.Rows(0).Item(1).ToString, "'", "''") & "')"
                    DTNext = DataS(SQL)

                End If
Mark01:

                If DTNext.Rows.Count > 0 Then
                    ' The last row is read so that the TOP n pick lands on the nth employee; the
                    ' first two queries return at most one row, so for them it is that row.
                    LeaderOtherName = DTNext.Rows(DTNext.Rows.Count - 1).Item("othername")
                    LeaderDept = DTNext.Rows(DTNext.Rows.Count - 1).Item("dept")
                Else
                    ' With no checker nothing is written and LatDept keeps the value the caller
                    ' passed in.
                    GoTo Mark
                End If

                '判断是否允许主管质检
                Value = GetFirstRecord("select count(ID) from systemset where kind='DirectOut' And Value1='" & Replace(DT1.Rows(0).Item(1).ToString, "'", "''") & "'", 1, 0)


                ' For each order, RecordProcess saves the process record, and its ID links the
                ' check rows written by QCItems. Both records use NTime + BlnTime minutes, because
                ' DifferenceTime is never changed from 0 in this function.
                For i = 0 To Mid.Count - 1

                    MPID = RecordProcess(Mid(i), LeaderDept, LeaderOtherName, LeaderOtherName, DT1.Rows(0).Item(1), DifferenceTime, NTime, BlnTime)
                    '插入部门质检细项
                    QCItems(Mid(i), DT1.Rows(0).Item(1), Kind, LeaderOtherName, MPID, NTime + DifferenceTime + BlnTime)

                    '自动完工
                    If Value And IsAutoFinish.Substring(1, 1) = "1" Then
                        ' This is reached only when Value, the DirectOut count for the department,
                        ' is nonzero and the second character of IsAutoFinish is "1". The first
                        ' character is passed to Finish. IsAutoFinish must have at least two
                        ' characters or Substring throws.
                        Finish(Mid(i), "", IsAutoFinish.Substring(0, 1), NTime + DifferenceTime + BlnTime)
                    End If
                Next

                ' LastTime hands back the minute offset that was used for every record written
                ' above.
                LastTime = NTime + DifferenceTime + BlnTime
                NextDept = DT1.Rows(0).Item(1)
            End If
        End If
        ' When no later department with ISQC = 1 was found, this is still ListDept.
        LatDept = NextDept
Mark:
        Return False
    End Function

    '根据指定产品保存质检记录
    Public Sub QCItems(ByVal MID As Integer, ByVal QCProcedure As String, ByVal Kind As Integer, ByVal CheckPerson As String, ByVal MPID As Integer, ByVal OpTime As Decimal)
        ' With no process record (RecordProcess returned 0 after an error) no check record is written.
        If MPID <= 0 Then Exit Sub
        ' Writes one StanderCheck header marked as passing for order MID and department
        ' QCProcedure. It then writes one StanderCheckDetail row for each standard item that
        ' applies to the order's tooth kinds in that department. Kind chooses which MDetail rows
        ' count: 1 means positions up to 28 plus 50 and 59, 2 means 28 and above, and 3 means all.
        ' If no tooth kind is found, nothing is written.
        Dim SQL As String = ""
        Dim Content As DataTable = New DataTable
        Dim intPart1, intPart2, StanderCheckID As Integer
        Dim ProductContent1 As String = ""
        ' OperatTime is this server time plus OpTime minutes, so an OpTime of 15 stamps the check
        ' 15 minutes after now.
        Dim Today As Date = GetFirstRecord("Select Getdate() ", 0, 0)
        Dim DT As DataTable = New DataTable
        Dim rsEdit As New ADODB.Recordset
        ' Only Kind values 1, 2 and 3 build a query; any other value leaves SQL empty.
        Select Case Kind
            Case 1
                SQL = " Select Distinct ToothKind From MDetail Where MID=" & MID & " And (Tposition <=28 Or Tposition=50 or Tposition=59) "
            Case 2
                SQL = " Select Distinct ToothKind From MDetail Where MID=" & MID & " And (Tposition >=28) "
            Case 3
                SQL = " Select Distinct ToothKind From Mdetail Where MID=" & MID & " "
        End Select
        DT = GetDataResult(SQL).Tables(0)
        If DT.Rows.Count > 0 Then
            For intPart1 = 0 To DT.Rows.Count - 1
                If ProductContent1 = "" Then
                    ' Builds a quoted IN list such as 'X','Y' from the distinct tooth kinds,
                    ' doubling any single quotes inside a name.
                    ProductContent1 = "'" & Replace(DT.Rows(intPart1).Item("ToothKind").ToString, "'", "''") & "'"

                Else
                    ProductContent1 = ProductContent1 & ",'" & Replace(DT.Rows(intPart1).Item("ToothKind").ToString, "'", "''") & "'"
                End If
            Next
            ' TOP 0 opens an empty, updatable recordset with the table's columns, used here only
            ' for AddNew.
            SQL = " Select Top 0 * from StanderCheck "
            rsEdit.Open(SQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            rsEdit.AddNew()

            rsEdit.Fields("MID").Value = MID
            rsEdit.Fields("OperatTime").Value = Today.AddMinutes(OpTime)
            rsEdit.Fields("OperatPerson").Value = gUserName
            rsEdit.Fields("CheckPerson").Value = CheckPerson

            rsEdit.Fields("CheckProcedure").Value = QCProcedure
            rsEdit.Fields("Content").Value = 1 '>标识质检合格
            rsEdit.Fields("CheckKind").Value = ""  '过程质检，留空
            rsEdit.Fields("StepKind").Value = 0
            rsEdit.Fields("MPID").Value = MPID

            rsEdit.Update()

            ' The new header's ID is read after Update and before Close so the detail rows can
            ' point to it.
            StanderCheckID = rsEdit.Fields("ID").Value
            rsEdit.Close()

            ' Standard items are reached from products whose Name is in the tooth-kind list,
            ' through StanderProduct and StanderKind. They are limited to this department and to
            ' the highest QCYear in the whole StanderKindContent table.
            SQL = " Select ID,Isnull(Result,'') Result From StanderKindContent  Where KindID in " & _
            "(Select ID from StanderKind  Where ID in (Select KindID From StanderProduct Where ProductID in " & _
            "(Select ID From Product Where Name in (" & ProductContent1 & ") )))  And Dept='" & Replace(QCProcedure, "'", "''") & "' " & _
            "And QCYear=(select top 1 QCYear from standerkindcontent order by QCYear desc) Order by KindID "

            Content = GetDataResult(SQL).Tables(0)

            SQL = " Select Top 0 * from StanderCheckDetail "

            rsEdit.Open(SQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            ' Each detail row copies the standard result and records a pass. An empty Content
            ' table leaves the header without any details.
            For intPart2 = 0 To Content.Rows.Count - 1
                rsEdit.AddNew()
                rsEdit.Fields("StanderCheckID").Value = StanderCheckID

                '标准细项ID
                rsEdit.Fields("StanderKindContentID").Value = Content.Rows(intPart2).Item(0)
                '标准质检结果
                rsEdit.Fields("StanderResult").Value = Content.Rows(intPart2).Item("Result")

                '实测质检结果
                rsEdit.Fields("Content").Value = 1  '标识合格

                rsEdit.Fields("Remark").Value = "自动过程质检"
                rsEdit.Update()
            Next
            rsEdit.Close()

        End If

    End Sub

    '过程质检函数
    '参数 QCDept 质检部门
    Public Function RecordProcess(ByVal MID As Integer, ByVal Dept As String, ByVal Accerper As String _
        , ByVal QCPerson As String, ByVal QCDept As String, ByVal DifferenceTime As Decimal, ByVal NTime As Decimal, ByVal BlnTime As Decimal, Optional ByVal Assessor As String = "") As Integer

        ' Saves one process record for order MID through saveOne and returns its ID, which QCItems
        ' uses as MPID.
        Dim MPID As Integer = 0
        Try
            Dim OpTime As Date = GetFirstRecord("Select getdate() ", 0, 0)  '数据库当前的最新时间
            '默认为过程质检
            Dim MTpye As String = "过程质检"
            ' This uses the same DirectOut setting that DeptQC counts. A match labels the record
            ' 出厂质检 instead of 过程质检.
            If GetFirstRecord("select count(ID) from systemset where kind='DirectOut' And Value1 ='" & Replace(QCDept, "'", "''") & "'", 1, 0) > 0 Then
                MTpye = "出厂质检"
            End If

            ' The record starts BlnTime + NTime minutes after server time and ends DifferenceTime
            ' minutes after that. For example, BlnTime 10, NTime 5 and DifferenceTime 0 make both
            ' times 15 minutes after now.
            MPID = saveOne(MID, Dept, Accerper _
                              , QCPerson, OpTime.AddMinutes(BlnTime + NTime), OpTime.AddMinutes(DifferenceTime + BlnTime + NTime), MTpye, "", -1, -1, 1, -1, 0, 0, QCDept, 0, "", 0, Assessor)

            RecordProcess = MPID
        Catch ex As Exception
            ' After an error the message is shown and the function returns 0. QCItems then writes
            ' no check record for that order.
            MsgBox(ex.Message)
        End Try

    End Function

#End Region

#End Region


End Module
