Imports System.Data.SqlClient

'带参数的数据库读写：语句中的 @p0、@p1 … 依次取 values 中的值
Partial Module modGlobalFunction

    Private Function ParamCommand(ByVal conn As SqlConnection, ByVal strSQL As String, ByVal values() As Object) As SqlCommand
        Dim cmd As New SqlCommand(strSQL, conn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(values(i) Is Nothing, DBNull.Value, values(i)))
        Next
        Return cmd
    End Function

    '执行，返回受影响的行数
    Public Function ParamExecute(ByVal strSQL As String, ByVal ParamArray values() As Object) As Integer
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            conn.Open()
            Return ParamCommand(conn, strSQL, values).ExecuteNonQuery()
        End Using
    End Function

    '查询结果
    Public Function ParamTable(ByVal strSQL As String, ByVal ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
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
            If IsDBNull(obj) Then Return Nothing
            Return obj
        End Using
    End Function
End Module
