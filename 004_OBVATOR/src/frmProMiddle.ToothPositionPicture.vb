Partial Public Class frmProMiddle
    Inherits System.Windows.Forms.Form

    '牙位图：strPos 为逗号分隔的牙位，lstLost 为缺失牙
    Private Function creatPosPic(ByVal strPos As String, ByVal lstLost As ArrayList, ByVal intX As Integer, ByVal intY As Integer) As Image
        ' lstLost Nothing gives an empty lost-teeth string; otherwise every element must be a
        ' String for ToArray to succeed.
        Dim strLost As String = ""
        If lstLost IsNot Nothing Then strLost = String.Join("/", lstLost.ToArray(GetType(String)))
        ' Comma-separated positions become slash-separated, e.g. "11,12" → "11/12".
        Return New DentalLibrary.print.ToothPosition().getToothPositionBmp(strPos.Replace(",", "/"), strLost, "")
    End Function
End Class
