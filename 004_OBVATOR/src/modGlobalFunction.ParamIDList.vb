Partial Module modGlobalFunction

    '带参数的查询（ParamTable）所得第一列（ID）连成 "1,2,3"，没有结果时为 "0"，供 in (…) 使用
    Public Function ParamIDList(ByVal strSQL As String, ByVal ParamArray values() As Object) As String
        Dim strIn As String = ""
        For Each dr As DataRow In ParamTable(strSQL, values).Rows
            ' Null IDs are skipped and each value goes through CLng, so rows 5, null, 7 give
            ' "5,7".
            If Not IsDBNull(dr(0)) Then strIn &= IIf(strIn = "", "", ",") & CLng(dr(0))
        Next
        If strIn = "" Then strIn = "0"
        Return strIn
    End Function
End Module
