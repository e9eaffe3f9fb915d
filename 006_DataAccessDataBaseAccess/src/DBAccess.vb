' Runs SQL text against SQL Server through one shared connection; GetData and ExecuteSql each
' reopen it through OpenDB with the given connection string and close it in a Finally block, so it
' is closed again even when the query fails.
Imports System.Data
Imports System.Data.SqlClient

Public Class DBAccess

    ''' <summary>
    ''' 数据库连接
    ''' </summary>
    Dim Con As New SqlConnection


    ''' <summary>
    ''' 打开数据库
    ''' </summary>
    ''' <returns>是否打开成功，布尔型数据</returns>
    Public Function OpenDB(ByVal StrConn As String)
        Try
            ' The connection string can only be changed on a closed connection, so any state other
            ' than Closed is closed first.
            If Con.State <> ConnectionState.Closed Then Con.Close()
            Con.ConnectionString = StrConn
            Con.Open()
            OpenDB = True
        Catch ex As Exception
            ' Any failure is reported as False instead of being thrown.
            OpenDB = False
        End Try
    End Function

    ''' <summary>
    ''' 关闭数据库
    ''' </summary>
    Public Sub CloseDB()
        If Con.State = ConnectionState.Open Then
            Con.Close()
        End If

    End Sub

    ''' <summary>
    ''' 获取数据
    ''' </summary>
    ''' <param name="SqlStr">Sql语句</param>
    ''' <returns>DataTable类型数据</returns>
    Public Function GetData(ByVal SqlStr As String, ByVal StrConn As String) As DataTable
        Dim DS As New DataSet
        Dim Com As SqlCommand
        OpenDB(StrConn)
        Com = New SqlCommand(SqlStr, Con)
        Com.CommandType = CommandType.Text
        Dim DA As New SqlDataAdapter
        DA.SelectCommand = Com
        Try
            DA.Fill(DS)
        Finally
            CloseDB()
        End Try
        ' Only the first result set is returned; a statement that yields none leaves the DataSet
        ' with no tables, and this index throws.
        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' 执行SQL语句
    ''' </summary>
    ''' <param name="SqlStr">Sql语句</param>
    ''' <returns>是否执行成功，布尔型数据</returns>
    Public Function ExecuteSql(ByVal SqlStr As String, ByVal StrConn As String) As Boolean
        OpenDB(StrConn)
        Dim Com As New SqlCommand(SqlStr, Con)
        Com.CommandType = CommandType.Text
        Try
            ' ExecuteNonQuery returns the number of affected rows, or -1 for statements such as
            ' SELECT; an UPDATE matching 0 rows gives True, while a SELECT gives False.
            If Com.ExecuteNonQuery >= 0 Then
                Return True
            Else
                Return False
            End If
        Finally
            CloseDB()
        End Try
    End Function

End Class
