' Stand-in for the PY library (PY.StrToPinyin) that 004_OBVATOR uses to make the pinyin initials (拼音简码) of names.
' GetChineseSpell gives the initial of each Chinese character of the first level of GB2312 (the level sorted by pinyin,
' found by its code range); letters and digits are kept (upper case), other characters are left out.
' Built into the program that uses it (Compile Include), under its own namespace.
Namespace Global.PY
    Public Class StrToPinyin
        Private Shared ReadOnly intStart() As Integer = {45217, 45253, 45761, 46318, 46826, 47010, 47297, 47614, 48119, 49062, 49324, 49896, 50371, 50614, 50622, 50906, 51387, 51446, 52218, 52698, 52980, 53689, 54481, 55290}
        Private Shared ReadOnly strLetter As String = "ABCDEFGHJKLMNOPQRSTWXYZ"

        Public Shared Function GetChineseSpell(ByVal strText As String) As String
            Dim strSpell As String = ""
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("gb2312")
            For Each c As Char In strText
                If AscW(c) < 128 Then
                    If Char.IsLetterOrDigit(c) Then strSpell &= Char.ToUpper(c)
                    Continue For
                End If
                Dim bytCode() As Byte = enc.GetBytes(c.ToString)
                If bytCode.Length < 2 Then Continue For
                Dim intCode As Integer = bytCode(0) * 256 + bytCode(1)
                For i As Integer = 0 To strLetter.Length - 1
                    If intCode >= intStart(i) And intCode < intStart(i + 1) Then
                        strSpell &= strLetter.Substring(i, 1)
                        Exit For
                    End If
                Next
            Next
            Return strSpell
        End Function
    End Class
End Namespace
