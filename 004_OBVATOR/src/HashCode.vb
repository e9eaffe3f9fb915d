Imports System
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography

Public Class HashCode

    '加密算法
    Public Shared Function DESEncode(ByVal s As String) As String

        'Construct a crypto provider.
        Dim tdsp As New TripleDESCryptoServiceProvider()

        tdsp.GenerateIV()
        tdsp.GenerateKey()
        Dim ls_key As String = Base64Encode(tdsp.Key)
        Dim ls_iv As String = Base64Encode(tdsp.IV)

        'Create a MemoryStream so that the process can be done without I/O files.
        Dim ms As New MemoryStream()

        Dim cs As New CryptoStream(ms, tdsp.CreateEncryptor, CryptoStreamMode.Write)

        Dim sw As New StreamWriter(cs)

        ' WriteLine adds a line break that DESDecode's ReadLine stops at, so text with its own
        ' line breaks decodes only up to the first one.
        sw.WriteLine(s)
        sw.Flush()
        ' FlushFinalBlock writes the padded last block; without it ms would be missing the final
        ' cipher bytes.
        cs.FlushFinalBlock()
        ms.Flush()

        ms.Position = 0

        'Clear the tdsp information.
        tdsp.Clear()

        Return ls_key & ":" & ls_iv & ":" & Base64Encode(ms.ToArray)

    End Function
    '解密算法
    Public Shared Function DESDecode(ByVal s As String) As String
        Dim i, j As Integer
        Dim ls_key, ls_iv As String
        Dim MyData() As Byte

        ' The key lies before the first colon, the IV between the colons, and the ciphertext after
        ' the last one; with no colon, or only one, Substring throws.
        i = s.IndexOf(":")
        j = s.LastIndexOf(":")
        ls_key = s.Substring(0, i)
        ls_iv = s.Substring(i + 1, j - i - 1)

        'Construct a crypto provider.
        Dim tdsp As New TripleDESCryptoServiceProvider()
        tdsp.Key = HashCode.Base64Decode(ls_key)
        tdsp.IV = HashCode.Base64Decode(ls_iv)
        MyData = Base64Decode(s.Substring(j + 1))

        Dim str As New MemoryStream(MyData)

        Dim cs As New CryptoStream(str, tdsp.CreateDecryptor(), CryptoStreamMode.Read)

        Dim sr As New StreamReader(cs)
        'Clear the tdsp information.
        tdsp.Clear()

        Return sr.ReadLine

    End Function
    Private Shared Function Base64Encode(ByVal data() As Byte) As String
        'encode
        Dim length As Integer = _
            CInt(4 / 3 * data.Length) ' 3 to 4 bytes in b64.
        If length Mod 4 > 0 Then length += 4 - length Mod 4 ' Pad with =.
        ' The ten XORs combine into one fixed mask per byte, and XOR undoes itself, so the same
        ' sequence in Base64Decode restores the bytes; the passed array is changed in place.
        For i As Long = 0 To data.Length - 1
            data(i) = data(i) Xor &H4D
            data(i) = data(i) Xor &H4C
            data(i) = data(i) Xor &H58
            data(i) = data(i) Xor &H4D
            data(i) = data(i) Xor &H41
            data(i) = data(i) Xor &H4E
            data(i) = data(i) Xor &H41
            data(i) = data(i) Xor &H47
            data(i) = data(i) Xor &H45
            data(i) = data(i) Xor &H52
        Next
        Return Convert.ToBase64String(data, 0, data.Length)
    End Function
    Private Shared Function Base64Decode(ByVal s As String) As Byte()
        ' decode
        If s.Length Mod 4 > 0 Then
            ' Pads with = to a multiple of four, e.g. 10 characters become 12.
            s = s.PadRight(s.Length + 4 - s.Length Mod 4, "="c)
        End If
        Dim data() As Byte = Convert.FromBase64String(s)
        For i As Long = 0 To data.Length - 1
            data(i) = data(i) Xor &H4D
            data(i) = data(i) Xor &H4C
            data(i) = data(i) Xor &H58
            data(i) = data(i) Xor &H4D
            data(i) = data(i) Xor &H41
            data(i) = data(i) Xor &H4E
            data(i) = data(i) Xor &H41
            data(i) = data(i) Xor &H47
            data(i) = data(i) Xor &H45
            data(i) = data(i) Xor &H52
        Next
        Return data
    End Function


    'MD5加密
    Public Shared Function MD5(ByVal strKey As String) As String
        ' The bytes come from Encoding.Default, so non-ASCII input hashes by that encoding; the
        ' result is 32 lowercase hex digits with BitConverter's dashes removed.
        Dim byCom() As Byte = HashCode.ConStrArr(strKey)
        Dim bvMD5() As Byte = CType(CryptoConfig.CreateFromName("MD5"), HashAlgorithm).ComputeHash(byCom)
        Dim str As String = BitConverter.ToString(bvMD5)
        str = LCase(str.Replace("-", ""))
        Return str
    End Function
    Private Shared Function ConStrArr(ByVal s As String) As Byte()
        Dim en As Encoding = Encoding.Default
        Dim arr() As Byte = en.GetBytes(s)
        Return arr
    End Function

    <DataSysDescription("生成合法用户身份验证密钥")> _
    Public Shared Function DataSafeEncVerify() As String
        Dim rndBytes(3) As Byte
        Using rng As New RNGCryptoServiceProvider()
            rng.GetBytes(rndBytes)
        End Using
        ' Four random bytes, read as an unsigned value mod 60001, give 0 to 60000.
        Dim rndValue As Integer = CInt(BitConverter.ToUInt32(rndBytes, 0) Mod 60001UI)
        Dim str As String = MD5(rndValue.ToString).Substring(0, 8)
        Dim verifystr As String = MD5(str)
        Dim isrepeat As Boolean = False
        Dim i As Integer
        For i = 0 To 7 Step 1
            ' Inserting at 0, 2, ..., 14 puts str in even positions 0-14 and the first 8 hash
            ' characters in odd positions 1-15, with the other 24 after them, 40 characters in
            ' all.
            verifystr = verifystr.Insert(i * 2, str.Substring(i, 1))
        Next
        Return verifystr
    End Function
    <DataSysDescription("验证用户身份验证密钥")> _
    Public Shared Function DataSafeDecVerify(ByVal VerifyData As String) As Boolean
        If VerifyData.Length <> 40 Then
            Return False
        End If
        Dim isrepeat As Boolean = False
        Dim getstr, getverify As String
        Dim i As Integer
        ' Reverses DataSafeEncVerify's layout, taking str from even positions and the hash from
        ' odd positions plus the last 24; the token is valid only when the hash equals MD5(str).
        For i = 0 To 7 Step 1
            getstr = getstr + VerifyData.Substring(i * 2, 1)
            getverify = getverify + VerifyData.Substring(i * 2 + 1, 1)
        Next
        getverify = getverify + VerifyData.Substring(16, 24)
        isrepeat = (HashCode.MD5(getstr) = getverify)
        Return isrepeat
    End Function
End Class
