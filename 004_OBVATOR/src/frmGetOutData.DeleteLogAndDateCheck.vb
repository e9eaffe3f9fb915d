Partial Public Class frmGetOutData
    Inherits System.Windows.Forms.Form

    '导入前删除的计件记录写入操作日志；strWhere 为 MDDetail 的条件（以 And 开头）
    Private Sub SaveOperatMDDetailLogEx(ByVal strWhere As String, ByVal strInterface As String, ByVal strProcedure As String)
        ' The query returns each matching record's MID, employee, department and piece count, with
        ' nulls turned into empty text or 0, so the log call below always gets usable values.
        Dim dt As DataTable = DataS("select MID,Isnull(EName,''),Isnull(Dept,''),Isnull(PCount,0) from MDDetail where 1=1 " & strWhere)
        For Each dr As DataRow In dt.Rows
            ' Each deleted row is logged with its Mechanic FactureNo, and an empty strProcedure
            ' falls back to the row's own department.
            SaveOperatMDDetailLog(dr(0), GetFirstRecord("select FactureNo from Mechanic where ID=" & dr(0), 0, 0), "", 0, 0, dr(3), dr(1), strInterface & " 删除", IIf(strProcedure = "", dr(2), strProcedure))
        Next
    End Sub

    '空或可转为日期的文本
    Private Function IsValidDate(ByVal strDate As Object) As Boolean
        ' Nothing or blank text returns True, so an unfilled date is accepted.
        If strDate Is Nothing OrElse Trim(strDate & "") = "" Then Return True
        Return IsDate(strDate)
    End Function
End Class
