Partial Module modGlobalFunction
    '带参数的查询：第一行第一列，没有或为空时返回 ""
    Public Function ParFirst(ByVal strSQL As String, ByVal ParamArray arrValue() As Object) As String
        ' A DBNull result also gives "" through ToString, so a missing row and a null column end
        ' the same way.
        Dim obj As Object = ParamScalar(strSQL, arrValue)
        If obj Is Nothing Then Return ""
        Return obj.ToString
    End Function

    '在订单录入窗口中打开单号为 strFNo 的订单
    Public Sub ShowOrder(ByVal strFNo As String)
        ' blnInputInfo marks that the one shared entry form exists, so it is built once and reused
        ' for later orders.
        If Not blnInputInfo Then
            g_frmInputInfo = New frmInputInfo
            g_frmInputInfo.MdiParent = g_frmMain
            g_frmInputInfo.Show()
            blnInputInfo = True
        End If
        ShowChildform(g_frmInputInfo)
        g_frmInputInfo.clsAll()
        g_frmInputInfo.txtID.Text = strFNo
        g_frmInputInfo.readInfo(0)
    End Sub

    '在订单照片窗口中打开订单 intMID 的照片
    Public Sub ShowOrderPicture(ByVal intMID As Integer)
        ' MID is set on frmPicture itself, before the new instance is created, replacing any
        ' picture form already open.
        If blnfrmPicture Then g_frmPicture.Close()
        frmPicture.MID = intMID
        g_frmPicture = New frmPicture
        g_frmPicture.MdiParent = g_frmMain
        g_frmPicture.Show()
        blnfrmPicture = True
        ShowChildform(g_frmPicture)
    End Sub
End Module
