Imports System.Data.SqlClient
Imports System.Xml
Imports DentalLibrary

'3C认证查询的公用变量与数据库读写。服务器设置按 004 的方式从程序目录下的 regedit.xml 读取（openDB），
'GetFirstRecord、AutoIndexCustomNum 与卡片打印的全局量用 004 模块中的同一份。
Module modPra

    Public xmlInfo As New XmlDocument()
    '当前操作员（打印卡片时的操作员、质检工号）
    Public gUserName As String = ""
    '要打印卡片的订单 ID（Mechanic.ID）
    Public listMID As New List(Of String)

    'SqlClient 用的连接串（去掉 OLE DB 的 Provider）
    Private Function ConnString() As String
        ' Replace is exact and case-sensitive, so only the literal "Provider=sqloledb;" is
        ' removed. For example, "Provider=sqloledb;Data Source=srv;..." becomes "Data
        ' Source=srv;...", while a differently cased provider key stays in the string.
        Return strConStr.Replace("Provider=sqloledb;", "")
    End Function

    '读取服务器设置并连接数据库；套打（ClassAddControl）也用这个连接
    Public Sub GetDataBaseSetting()
        ' Any nonzero result from openDB counts as a failure. The exception then stops the caller
        ' before ClassAddControl receives a connection string.
        If openDB() <> 0 Then
            Throw New Exception("连接数据库失败，请检查 regedit.xml 中的服务器设置！")
        End If
        ' ClassAddControl.ConnStr is set only after openDB has succeeded, from the same
        ' provider-stripped string that GetData and ExecSql use.
        ClassAddControl.ConnStr = ConnString()
    End Sub

    '查询，返回第一个结果集
    Public Function GetData(ByVal strSQL As String) As DataTable
        Dim dt As New DataTable
        ' Each call gets its own connection, which the Using block disposes. Fill opens and closes
        ' that connection itself.
        Using conn As New SqlConnection(ConnString())
            Dim ada As New SqlDataAdapter(strSQL, conn)
            ' The timeout is 200 seconds. Unlike ExecSql, GetData does not catch errors, so a
            ' failed query reaches the caller.
            ada.SelectCommand.CommandTimeout = 200
            ada.Fill(dt)
        End Using
        Return dt
    End Function

    '执行（可为多条语句），成功返回 True
    Public Function ExecSql(ByVal strSQL As String) As Boolean
        ' Errors are shown to the user and returned as False rather than thrown, so callers must
        ' check the result. All statements in strSQL run as one batch.
        Try
            Using conn As New SqlConnection(ConnString())
                conn.Open()
                Dim cmd As New SqlCommand(strSQL, conn)
                cmd.CommandTimeout = 200
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
            Return False
        End Try
    End Function

    '卡片上的公司信息：名称、地址、电话、传真、注册号/许可证号、宣传口号与网址（SystemSet）
    Public Sub getPar()
        Dim dt As DataTable
        ' Each kind is used only when exactly one SystemSet row matches. With zero or duplicate
        ' rows, and for any null column, the global keeps its previous value.
        dt = GetData("select Value1,Value2 from SystemSet where kind='CapName'")
        If dt.Rows.Count = 1 Then
            If Not IsDBNull(dt.Rows(0)(0)) Then g_strCaption = dt.Rows(0)(0)
            If Not IsDBNull(dt.Rows(0)(1)) Then g_strAddress = dt.Rows(0)(1)
        End If
        dt = GetData("select Value1,Value2 from SystemSet where kind='CapTel'")
        If dt.Rows.Count = 1 Then
            If Not IsDBNull(dt.Rows(0)(0)) Then g_strCompanyPhone = dt.Rows(0)(0)
            If Not IsDBNull(dt.Rows(0)(1)) Then g_strCompanyFax = dt.Rows(0)(1)
        End If
        ' Value4 is read first, so it goes into g_strCapNo0, while Value1 and Value2 go into
        ' g_strCapNo1 and g_strCapNo2.
        dt = GetData("select Value4,Value1,Value2 from SystemSet where kind='CapNo'")
        If dt.Rows.Count = 1 Then
            If Not IsDBNull(dt.Rows(0)(0)) Then g_strCapNo0 = dt.Rows(0)(0)
            If Not IsDBNull(dt.Rows(0)(1)) Then g_strCapNo1 = dt.Rows(0)(1)
            If Not IsDBNull(dt.Rows(0)(2)) Then g_strCapNo2 = dt.Rows(0)(2)
        End If
        dt = GetData("select Value1,Value2 from SystemSet where kind='CapAD'")
        If dt.Rows.Count = 1 Then
            If Not IsDBNull(dt.Rows(0)(0)) Then g_strFAD = dt.Rows(0)(0)
            ' The "网址：" prefix is added only when Value2 is not null.
            If Not IsDBNull(dt.Rows(0)(1)) Then g_strAD = "网址：" & dt.Rows(0)(1)
        End If
    End Sub

End Module
