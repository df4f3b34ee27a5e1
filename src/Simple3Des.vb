''' <summary>
''' Decrypts Base64 TripleDES text into a UTF-16 string. The key is the SHA-1 of the key's UTF-16
''' bytes, which is 20 bytes, padded with four zeros to the default 24-byte key. The IV is eight
''' bytes cut from the SHA-1 of an empty string, so it is the same for every key. FlushFinalBlock
''' must run before ToArray so that the last block is written.
''' </summary>
NotInheritable Class Simple3Des
    ' TripleDES 解密：金鑰與 IV 取自 SHA-1 雜湊，截或補零到所需長度。
    Private TripleDes As New TripleDESCryptoServiceProvider

    Sub New(ByVal key As String)
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim hash() As Byte = New SHA1CryptoServiceProvider().ComputeHash(System.Text.Encoding.Unicode.GetBytes(key))
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)
        Using ms As New System.IO.MemoryStream
            Using decStream As New CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)
                decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
                decStream.FlushFinalBlock()
                Return System.Text.Encoding.Unicode.GetString(ms.ToArray)
            End Using
        End Using
    End Function
End Class
