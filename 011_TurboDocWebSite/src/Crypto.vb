Public Class Crypto

    Private Shared DES As New System.Security.Cryptography.TripleDESCryptoServiceProvider
    Private Shared MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
    ''' <summary>Key for values held only in memory: made anew by each process and written nowhere.</summary>
    Public Shared ReadOnly ChiaveProcesso As String = Guid.NewGuid().ToString("N")

    Public Shared Function MD5Hash(ByVal value As String) As Byte()
        Return MD5.ComputeHash(System.Text.Encoding.ASCII.GetBytes(value))
    End Function

    Public Shared Function Encrypt(ByVal stringToEncrypt As String, ByVal key As String) As String
        DES.Key = MD5Hash(key)
        DES.Mode = System.Security.Cryptography.CipherMode.ECB
        Dim Buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(stringToEncrypt)
        Return Convert.ToBase64String(DES.CreateEncryptor().TransformFinalBlock(Buffer, 0, Buffer.Length))
    End Function

    Public Shared Function Decrypt(ByVal encryptedString As String, ByVal key As String) As String
        Dim Result As String
        Try
            DES.Key = MD5Hash(key)
            DES.Mode = System.Security.Cryptography.CipherMode.ECB
            Dim Buffer As Byte() = Convert.FromBase64String(encryptedString)
            Result = System.Text.Encoding.ASCII.GetString(DES.CreateDecryptor().TransformFinalBlock(Buffer, 0, Buffer.Length))
        Catch ex As Exception
            Result = ""
            ' On a server the message box throws: there the empty result alone tells the caller.
            Try : MsgBox("Invalid Key", MsgBoxStyle.Critical) : Catch : End Try
        End Try
        Return Result
    End Function

End Class
