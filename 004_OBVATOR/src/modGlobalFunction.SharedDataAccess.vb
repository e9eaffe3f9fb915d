Imports System.Data.SqlClient

'数据库读写，004 与 014 共用：带参数的（语句中的 @p0、@p1 … 依次取 values 中的值）与直接执行的，查询结果填入下拉框；领料单状态的中文
Partial Module modGlobalFunction

    Friend Function ParamCommand(ByVal conn As SqlConnection, ByVal strSQL As String, ByVal values() As Object) As SqlCommand
        Dim cmd As New SqlCommand(strSQL, conn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(values(i) Is Nothing, DBNull.Value, values(i)))
        Next
        Return cmd
    End Function

    '执行，返回受影响的行数
    Public Function ParamExecute(ByVal strSQL As String, ByVal ParamArray values() As Object) As Integer
        ' SqlClient does not accept a Provider keyword, so that text is removed first. Only the
        ' exact "Provider=sqloledb;" spelling is stripped. Using closes the connection even when
        ' the command throws.
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            conn.Open()
            Return ParamCommand(conn, strSQL, values).ExecuteNonQuery()
        End Using
    End Function

    '查询结果
    Public Function ParamTable(ByVal strSQL As String, ByVal ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            ' Fill opens and closes the connection itself, so there is no Open call here.
            Dim ada As New SqlDataAdapter(ParamCommand(conn, strSQL, values))
            ada.Fill(dt)
        End Using
        Return dt
    End Function

    '第一行第一列，没有时返回 Nothing
    Public Function ParamScalar(ByVal strSQL As String, ByVal ParamArray values() As Object) As Object
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            conn.Open()
            Dim obj As Object = ParamCommand(conn, strSQL, values).ExecuteScalar()
            ' ExecuteScalar gives Nothing when there are no rows and DBNull when the first cell is
            ' null. Both reach the caller as Nothing.
            If IsDBNull(obj) Then Return Nothing
            Return obj
        End Using
    End Function

    '去掉 OLE DB 的 Provider 部分，供 SqlClient 使用
    Private Function SqlConnString() As String
        Return strConStr.Replace("Provider=sqloledb;", "")
    End Function

    '查询结果（SqlClient）
    Public Function GetDataResult(ByVal strSQL As String) As DataSet
        Dim ds As New DataSet
        Using conn As New SqlConnection(SqlConnString())
            Dim ada As New SqlDataAdapter(strSQL, conn)
            ' Allows 200 seconds before the query times out, instead of the default.
            ada.SelectCommand.CommandTimeout = 200
            ada.Fill(ds)
        End Using
        Return ds
    End Function

    '用 SqlCommand 执行，成功返回 True
    Public Function SqlCommandExecute(ByVal strSQL As String) As Boolean
        ' Failures are shown and logged, then reported as False rather than thrown.
        Try
            Using conn As New SqlConnection(SqlConnString())
                conn.Open()
                Dim cmd As New SqlCommand(strSQL, conn)
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrLogFile("modGlobalFunction", "SqlCommandExecute", ex.Message)
            Return False
        End Try
    End Function

    '领料单审核状态的中文
    Public Function ChangePJBState(ByVal intState As Object) As String
        ' Appending "" turns Nothing into an empty string, and Val of that is 0. Codes not listed
        ' fall through and return "".
        Select Case Val(intState & "")
            Case 0 : Return "未审批"
            Case 1 : Return "审批中"
            Case 2 : Return "已审批"
            Case 3 : Return "可出库"
            Case 4 : Return "已出库"
            Case 99 : Return "未通过"
        End Select
        Return ""
    End Function

    '第一列填入下拉框；intKind=1 时首项为 "全部"
    Public Sub ResultToCBO(ByVal cbo As ComboBox, ByVal strSQL As String, Optional ByVal intKind As Integer = 0)
        ' Only the first result set of the query is used.
        FillCBO(cbo, GetDataResult(strSQL).Tables(0), intKind)
    End Sub

    '带参数的查询结果第一列填入下拉框；intKind=1 时首项为 "全部"
    Public Sub ParResultToCBO(ByVal cbo As ComboBox, ByVal strSQL As String, ByVal intKind As Integer, ByVal ParamArray arrValue() As Object)
        FillCBO(cbo, ParamTable(strSQL, arrValue), intKind)
    End Sub

    Private Sub FillCBO(ByVal cbo As ComboBox, ByVal dt As DataTable, ByVal intKind As Integer)
        ' Any existing items are removed first. "全部" goes ahead of the data rows, and rows whose
        ' first column is DBNull are skipped.
        cbo.Items.Clear()
        If intKind = 1 Then cbo.Items.Add("全部")
        For Each dr As DataRow In dt.Rows
            If Not IsDBNull(dr(0)) Then cbo.Items.Add(dr(0))
        Next
    End Sub
End Module
