Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '自定义的文字对照（系统设置中的“文字对照”）
    Private Sub getUserDefName()
        ' Isnull turns a NULL Value2 into an empty string, so Trim and the blank check below never
        ' meet DBNull.
        Dim dt As DataTable = DataS("select Value1,Isnull(Value2,'') Value2 from SystemSet where Kind='WordContrast'")
        For Each dr As DataRow In dt.Rows
            Dim strValue As String = Trim(dr("Value2"))
            ' A blank replacement leaves the matching global at the value it already holds.
            If strValue = "" Then Continue For
            ' A Value1 with no case here is ignored. If two rows share a Value1, the later row
            ' wins.
            Select Case CStr(dr("Value1"))
                Case "质检" : gstrFinish = strValue
                Case "发货" : gstrSend = strValue
                Case "认证号1" : gstrCerNum1 = strValue
                Case "认证号2" : gstrCerNum2 = strValue
                Case "上颌" : gstrPosUp = strValue
                Case "下颌" : gstrPosDown = strValue
                Case "性别" : gstrSex = strValue
                Case "试戴类型" : gstrTryKind = strValue
                Case "订单类型" : gstrBKind = strValue
                Case "烤瓷" : gstrQCKind1 = strValue
                Case "铸造冠" : gstrQCKind2 = strValue
                Case "活动" : gstrQCKind3 = strValue
            End Select
        Next
    End Sub
End Class
