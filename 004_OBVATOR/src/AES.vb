''' <summary>
''' Turns text into Base64 ciphertext and back with Rijndael in ECB mode and PKCS7 padding. The key
''' is the UTF-8 bytes of a string, either given to the constructor or fixed in the parameterless
''' one. Each call builds its own cipher, so the key bytes are the only shared state.
''' </summary>
Class AES
    Private keyArray As Byte()
    Sub New()
        keyArray = System.Text.Encoding.UTF8.GetBytes("12345678901234567890123456789012")
    End Sub
    Sub New(ByVal key As String)
        ' The key's UTF-8 byte length must be a valid Rijndael key size, or setting the key later
        ' throws.
        keyArray = System.Text.Encoding.UTF8.GetBytes(key)
    End Sub

    Public Function Encrypt(ByVal toEncrypt As String) As String
        Dim toEncryptArray As Byte() = System.Text.Encoding.UTF8.GetBytes(toEncrypt)
        Dim rDel As New System.Security.Cryptography.RijndaelManaged()
        rDel.Key = keyArray
        rDel.Mode = System.Security.Cryptography.CipherMode.ECB
        rDel.Padding = System.Security.Cryptography.PaddingMode.PKCS7

        Dim cTransform As System.Security.Cryptography.ICryptoTransform = rDel.CreateEncryptor()
        ' PKCS7 pads to whole 16-byte blocks, so 5 input bytes become 16, which encode as 24
        ' Base64 characters.
        Dim resultArray As Byte() = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length)
        Return System.Convert.ToBase64String(resultArray, 0, resultArray.Length)
    End Function

    Public Function Decrypt(ByVal toDecrypt As String) As String
        Try
            Dim toEncryptArray As Byte() = System.Convert.FromBase64String(toDecrypt)
            Dim rDel As New System.Security.Cryptography.RijndaelManaged()
            rDel.Key = keyArray
            rDel.Mode = System.Security.Cryptography.CipherMode.ECB
            rDel.Padding = System.Security.Cryptography.PaddingMode.PKCS7
            Dim cTransform As System.Security.Cryptography.ICryptoTransform = rDel.CreateDecryptor()
            Dim resultArray As Byte() = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length)
            Return System.Text.Encoding.UTF8.GetString(resultArray)
        Catch ex As Exception
            ' Any failure, such as bad Base64, a wrong key or bad padding, returns the input
            ' unchanged.
            Return toDecrypt
        End Try
    End Function
End Class
