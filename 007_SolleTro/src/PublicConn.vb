' Both functions share the one SqlConnection in Conn. openDB only probes a connection string by
' opening and closing it. GetDataResult points Conn at strConStrA, runs text SQL into a DataTable
' and closes again, so strConStrA must be set before any query.
Imports System.Data.SqlClient

Module PublicConn
    Public Conn As New SqlConnection
    Public cnnglobal As New ADODB.Connection

    Public strConStrA As String = ""
    Public strConStrB As String = ""
    Public gDBNameB As String = ""
    Public gDBNameA As String = ""

    '打开数据库
    Public Function openDB(ByVal strConStr As String) As Integer
        ' Returns 1 on failure, and also when Conn is not Closed, because then no probe runs.
        Dim value As Integer = 1
        Try
            If Conn.State = ConnectionState.Closed Then
                Conn.ConnectionString = strConStr
                Conn.Open()
                Conn.Close()
                value = 0
            End If
        Catch ex As Exception
            value = 1
        End Try
        openDB = value
    End Function

    Public Function GetDataResult(ByVal SqlString As String) As DataTable
        Dim value As New DataTable
        Dim doapt As SqlDataAdapter
        Dim docmd As SqlCommand
        ' The connection string cannot be changed on an open connection, so Conn is closed first.
        If Conn.State <> ConnectionState.Closed Then Conn.Close()
        Conn.ConnectionString = strConStrA
        Conn.Open()
        docmd = New SqlCommand(SqlString, Conn)
        docmd.CommandTimeout = 240
        docmd.CommandType = CommandType.Text
        doapt = New SqlDataAdapter(docmd)
        Try
            doapt.Fill(value)
        Finally
            Conn.Close()
        End Try
        GetDataResult = value
    End Function

End Module
