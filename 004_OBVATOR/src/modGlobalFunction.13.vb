Partial Module modGlobalFunction
    '带参数的查询：第一行第一列，没有或为空时返回 ""
    Public Function ParFirst(ByVal strSQL As String, ByVal ParamArray arrValue() As Object) As String
        Dim dt As DataTable = ParamTable(strSQL, arrValue)
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return ""
        Return dt.Rows(0)(0).ToString
    End Function

    '带参数的查询结果第一列填入下拉框；intKind=1 时首项为 "全部"
    Public Sub ParResultToCBO(ByVal cbo As ComboBox, ByVal strSQL As String, ByVal intKind As Integer, ByVal ParamArray arrValue() As Object)
        Dim dt As DataTable = ParamTable(strSQL, arrValue)
        cbo.Items.Clear()
        If intKind = 1 Then cbo.Items.Add("全部")
        For Each dr As DataRow In dt.Rows
            If Not IsDBNull(dr(0)) Then cbo.Items.Add(dr(0))
        Next
    End Sub
End Module
