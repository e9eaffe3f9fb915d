Partial Public Class frmModifyPrice
    Inherits System.Windows.Forms.Form

    '订单 intMID 中产品 strPro 的牙位图
    Private Function MPic(ByVal intMID As Integer, ByVal strPro As String, ByVal strKind As String) As Image
        ' Hands straight to Create_OutBmp; strKind is not passed on and does not change the
        ' picture.
        Return Create_OutBmp(intMID, strPro)
    End Function
End Class
