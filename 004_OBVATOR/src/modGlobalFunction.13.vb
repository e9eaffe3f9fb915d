Partial Module modGlobalFunction
    '带参数的查询：第一行第一列，没有或为空时返回 ""
    Public Function ParFirst(ByVal strSQL As String, ByVal ParamArray arrValue() As Object) As String
        Dim obj As Object = ParamScalar(strSQL, arrValue)
        If obj Is Nothing Then Return ""
        Return obj.ToString
    End Function
End Module
