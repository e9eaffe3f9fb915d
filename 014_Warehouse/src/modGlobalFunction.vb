Imports System.IO
Imports System.Data.SqlClient

'公用过程：日志、日期、提示、查询与执行、下拉框与列表的填充、单据号（GetDataResult、SqlCommandExecute、ChangePJBState、ResultToCBO/ParResultToCBO 与带参数的 ParamTable/ParamScalar/ParamExecute 在 004 的 modGlobalFunction.SharedDataAccess）
Partial Module modGlobalFunction

    'getDateAndTime 的第三个参数：按传入的日期（而不是服务器的当前时间）
    Public Enum MoveDirectionType
        ''' <summary>
        ''' Its value 1 is the intFrom value that makes getDateAndTime use the passed date.
        ''' </summary>
        Yesterday = 1
    End Enum

    '写错误日志：程序目录下 ErrLog.txt，每条一行
    Public Sub WriteErrLogFile(ByVal strForm As String, ByVal strProcedure As String, ByVal strErr As String)
        ' Any failure while writing the log is swallowed, so logging never raises inside a
        ' caller's Catch block.
        Try
            ' Append mode creates the file if it is missing and otherwise adds to its end. The
            ' fields are tab-separated.
            Using sw As New StreamWriter(Path.Combine(Application.StartupPath, "ErrLog.txt"), True)
                sw.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & gUserName & vbTab & strForm & vbTab & strProcedure & vbTab & strErr)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    '按种类格式化日期（7 yyyy-MM-dd，9 yyyy-MM-dd HH:mm:ss，11 MM-dd）；intFrom=1 用传入的日期，否则取数据库服务器的当前时间
    Public Function getDateAndTime(ByVal intKind As Integer, Optional ByVal datValue As Object = Nothing, Optional ByVal intFrom As Integer = 0) As String
        Dim dat As Date
        If intFrom = 1 Then
            ' When intFrom is 1, datValue must convert to a date, or CDate throws.
            dat = CDate(datValue)
        Else
            dat = CDate(GetFirstRecord("select getdate()", 0, 0))
        End If
        Select Case intKind
            Case 7 : Return dat.ToString("yyyy-MM-dd")
            Case 11 : Return dat.ToString("MM-dd")
            ' Kind 9 and every unlisted kind fall through to the full date-time format.
            Case Else : Return dat.ToString("yyyy-MM-dd HH:mm:ss")
        End Select
    End Function

    '提示框样式（showMSG 的第二个参数）
    Public Enum msgStyle
        sysOK = 0
    End Enum

    Public Sub showMSG(ByVal strMsg As String, Optional ByVal intStyle As msgStyle = msgStyle.sysOK)
        MsgBox(strMsg, MsgBoxStyle.Information, "系统提示")
    End Sub

    Public Function GetDataResult1(ByVal strSQL As String) As DataTable
        ' Returns only the first table of the DataSet.
        Return GetDataResult(strSQL).Tables(0)
    End Function

    '在全局连接上执行（与 cnnGlobal 上的事务同在）
    Public Sub execSQL(ByVal strSQL As String)
        cnnGlobal.Execute(strSQL)
    End Sub

    '金额的中文大写，如 1005.5 为 壹仟零伍元伍角（0 及负数为空）
    Public Function ConvertToChineseNum(ByVal InputString As String) As String
        Dim decValue As Decimal
        If Not Decimal.TryParse(InputString, decValue) OrElse decValue <= 0 Then Return ""
        Dim strDigit As String = "零壹贰叁肆伍陆柒捌玖"
        Dim strUnit As String = "分角元拾佰仟万拾佰仟亿拾佰仟万"
        ' The amount is converted to whole fen, so 1005.5 becomes "100550". Each digit's unit is
        ' counted from the right end of strUnit's order: the last digit is 分, the one before it 角,
        ' then 元, and so on. At most 15 digits fit strUnit; a longer number gives Substring a
        ' negative start, and it throws.
        Dim strNum As String = Math.Round(decValue * 100).ToString("0")
        Dim strResult As String = ""
        For i As Integer = 0 To strNum.Length - 1
            Dim intDigit As Integer = AscW(strNum(i)) - AscW("0"c)
            ' Trace of "100550": 1 at 仟 gives 壹仟, and 0 at 佰 adds 零. 0 at 拾 is skipped because of
            ' the trailing 零. Then 5 at 元 and 5 at 角 are added, and 0 at 分 adds 零, which the final
            ' TrimEnd removes.
            Dim strU As String = strUnit.Substring(strNum.Length - 1 - i, 1)
            If intDigit <> 0 Then
                strResult &= strDigit.Substring(intDigit, 1) & strU
            ElseIf strU = "亿" Or strU = "万" Or strU = "元" Then
                strResult = strResult.TrimEnd("零"c)
                ' 万 is not written directly after 亿, so an amount with zeros in the whole 万 group
                ' does not read 亿万.
                If Not (strU = "万" And strResult.EndsWith("亿")) Then strResult &= strU
            ElseIf Not strResult.EndsWith("零") Then
                strResult &= "零"
            End If
        Next
        Return strResult.TrimEnd("零"c)
    End Function

    '单据号：前缀 + 年月日 + 三位流水。BillKind 为 0 时记入 Buy（入库 RK），否则记入 Sale（出库 CK）；退货单前缀为 TK。
    '新单号先记入表中占用，其行 ID 由 ID 带回
    Public Function AutoGetBillNo(ByRef ID As Integer, ByVal BillKind As String, ByVal IsReturn As Boolean) As String
        ' Val of non-numeric text is 0, so any BillKind other than a non-zero number uses Buy. The
        ' TK return prefix is shared by both tables.
        Dim strTable As String = IIf(Val(BillKind) = 0, "Buy", "Sale")
        Dim strPrefix As String = IIf(IsReturn, "TK", IIf(Val(BillKind) = 0, "RK", "CK")) & CDate(GetFirstRecord("select getdate()", 0, 0)).ToString("yyMMdd")
        ' Runs on its own SqlConnection rather than on cnnGlobal.
        Using conn As New SqlConnection(SqlConnString())
            conn.Open()
            Dim cmd As New SqlCommand("select top 1 BillNo from " & strTable & " where BillNo like @Prefix order by ID desc", conn)
            cmd.Parameters.AddWithValue("@Prefix", strPrefix & "%")
            Dim strLast As String = cmd.ExecuteScalar() & ""
            Dim intIndex As Integer = 0
            ' The sequence continues from the latest bill (highest ID) with today's prefix. For
            ' example, a last number ending 007 makes the loop try 008. A non-numeric suffix
            ' restarts from 0.
            If strLast.Length > strPrefix.Length AndAlso IsNumeric(strLast.Substring(strPrefix.Length)) Then intIndex = CInt(strLast.Substring(strPrefix.Length))
            cmd.CommandText = "select count(ID) from " & strTable & " where BillNo=@BillNo"
            cmd.Parameters.Add("@BillNo", SqlDbType.NVarChar, 50)
            ' The number is increased until no row uses it, which skips numbers already taken.
            ' Format "000" pads to three digits, and 1000 and above simply widen.
            Do
                intIndex += 1
                cmd.Parameters("@BillNo").Value = strPrefix & intIndex.ToString("000")
            Loop While CInt(cmd.ExecuteScalar()) > 0
            ' The insert reserves the number, and SCOPE_IDENTITY in the same batch returns the new
            ' row's ID.
            cmd.CommandText = "insert into " & strTable & " (BillNo) values (@BillNo) select SCOPE_IDENTITY()"
            ID = CInt(cmd.ExecuteScalar())
            Return cmd.Parameters("@BillNo").Value
        End Using
    End Function

    '在两个列表间移动项目并记入 SystemSet（Kind 为 strKind，Value1 为项目）：intKind=0 从 lstFrom 加入 lstTo，1 从 lstTo 移出
    Public Sub AddWToPro(ByVal intKind As Integer, ByVal lstFrom As ListBox, ByVal lstTo As ListBox, ByVal strKind As String)
        ' intKind 0 takes the selection from lstFrom; any other value takes it from lstTo.
        Dim lst As ListBox = IIf(intKind = 0, lstFrom, lstTo)
        If lst.SelectedItem Is Nothing Then Exit Sub
        Dim strItem As String = lst.SelectedItem.ToString
        ' The guarded insert keeps one row per item for repeated adds. The delete removes every
        ' row for that item.
        ParamExecute(IIf(intKind = 0, "if not exists (select ID from SystemSet where Kind=@p0 and Value1=@p1) insert into SystemSet (Kind,Value1) values (@p0,@p1)", _
                         "delete from SystemSet where Kind=@p0 and Value1=@p1"), strKind, strItem)
        If intKind = 0 Then
            ' The lists change only after the database call returns. An exception leaves them
            ' untouched.
            If Not lstTo.Items.Contains(strItem) Then lstTo.Items.Add(strItem)
        Else
            lstTo.Items.Remove(strItem)
        End If
    End Sub

    '物品大类（PJKinds）填入下拉框；intKind=1 时首项为 "全部"
    Public Sub GetFirstKind(ByVal cbo As ComboBox, ByVal intKind As Integer)
        ResultToCBO(cbo, "select Name from PJKinds order by ID", intKind)
    End Sub

    '某大类下物品的种类（PJ.Kind）填入下拉框；strFirst 为空时列出全部
    Public Sub GetKind(ByVal cbo As ComboBox, ByVal strFirst As String, ByVal intKind As Integer)
        ' The kind clause is added only for a real kind name; strFirst is still passed as @p0
        ' either way.
        ParResultToCBO(cbo, "select distinct Kind from PJ where Isnull(IsDelete,0)=0 and Isnull(Kind,'')<>''" & _
                IIf(strFirst = "" Or strFirst = "全部", "", " and Kindid in (select ID from PJKinds where Name=@p0)") & " order by Kind", intKind, strFirst)
    End Sub

    '物品名称填入下拉框，按大类、种类筛选（为空时不限）
    Public Sub GetName(ByVal cbo As ComboBox, ByVal strFirst As String, ByVal strKind As String, ByVal intKind As Integer)
        ' strFirst and strKind are always passed as @p0 and @p1 in that order, so each clause can
        ' be dropped independently.
        ParResultToCBO(cbo, "select distinct Name from PJ where Isnull(IsDelete,0)=0" & _
                IIf(strFirst = "" Or strFirst = "全部", "", " and Kindid in (select ID from PJKinds where Name=@p0)") & _
                IIf(strKind = "" Or strKind = "全部", "", " and Kind=@p1") & " order by Name", intKind, strFirst, strKind)
    End Sub

    '字段的小数位数，如 Detail.Price（money）为 4
    Public Function getFieldScale(ByVal strTable As String, ByVal strField As String) As Integer
        ' An unknown table makes object_id null, so no row matches and the result is 0.
        Dim dt As DataTable = ParamTable("select Isnull(scale,0) from syscolumns where id=object_id(@p0) and name=@p1", strTable, strField)
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function
End Module

'数据库读写（全局连接 cnnGlobal，与其上的事务同在）
Module modDataBase

    '第一条记录的第一列；intKind=1 时结果为数字（没有、空或出错时为 "0"）；intAll<>0 时把各行第一列用逗号连起来
    Public Function GetFirstRecord(ByVal strSQL As String, Optional ByVal intKind As Integer = 0, Optional ByVal intAll As Integer = 0) As String
        ' The default, "0" in numeric mode and "" otherwise, is also what a failed query returns
        ' after its message.
        Dim strValue As String = IIf(intKind = 1, "0", "")
        Try
            Dim rs As New ADODB.Recordset
            rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim strReturn As String = ""
            ' With intAll 0, at most one row is read; otherwise every row is read.
            For i As Integer = 0 To IIf(intAll = 0, Math.Min(rs.RecordCount, 1), rs.RecordCount) - 1
                ' The cursor advances before every row after the first.
                If i > 0 Then rs.MoveNext()
                ' Null values are skipped and the rest are comma-joined. For example, rows 3, null
                ' and 5 give "3,5".
                If Not IsDBNull(rs.Fields(0).Value) Then strReturn &= IIf(strReturn = "", "", ",") & rs.Fields(0).Value
            Next
            rs.Close()
            If strReturn <> "" Then strValue = strReturn
            ' In numeric mode, a result IsNumeric rejects falls back to "0".
            If intKind = 1 AndAlso Not IsNumeric(strValue) Then strValue = "0"
        Catch ex As Exception
            MsgBox(ex.Message & strSQL)
        End Try
        Return strValue
    End Function

    '在全局连接上执行，成功返回 True
    Public Function executeSQL(ByVal strSQL As String) As Boolean
        Try
            ' Unlike execSQL, errors are caught here. The SQL is shown with the message, and False
            ' is returned.
            cnnGlobal.Execute(strSQL)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & strSQL)
            Return False
        End Try
    End Function
End Module
