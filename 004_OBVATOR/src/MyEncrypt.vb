Imports System.Security.Cryptography
Imports System.Text

'机器码加密：以设定的密钥对文本做 DES 加密，结果为 Base64
Public Class MyEncrypt
    ''' <summary>
    ''' Values are joined in the order the dictionary enumerates them to form the key source.
    ''' </summary>
    Private dicKey As New Dictionary(Of String, String)

    Default Public Property Item(ByVal strName As String) As String
        Get
            ' An unknown name reads as empty instead of throwing.
            If dicKey.ContainsKey(strName) Then Return dicKey(strName)
            Return ""
        End Get
        Set(ByVal value As String)
            dicKey(strName) = value
        End Set
    End Property

    Public Function Encrypt(ByVal strText As String) As String
        Dim strKey As String = ""
        For Each strValue As String In dicKey.Values
            strKey &= strValue
        Next
        ' MD5 gives 16 bytes. The first 8 become the DES key and the last 8 the IV.
        Dim bytKey() As Byte = New MD5CryptoServiceProvider().ComputeHash(Encoding.UTF8.GetBytes(strKey))
        Dim des As New DESCryptoServiceProvider
        des.Key = bytKey.Take(8).ToArray
        des.IV = bytKey.Skip(8).Take(8).ToArray
        Dim bytData() As Byte = Encoding.UTF8.GetBytes(strText)
        ' The default CBC mode with PKCS7 padding applies. A 5-byte text pads to 8 bytes and gives
        ' 12 Base64 characters.
        Return Convert.ToBase64String(des.CreateEncryptor().TransformFinalBlock(bytData, 0, bytData.Length))
    End Function
End Class
