''' <summary>
''' Decrypts a file that the protector wrote: 16 random salt bytes, then the archive encrypted with
''' AES-256-CBC and PKCS7 padding. The key (32 bytes) and the IV (16 bytes) are PBKDF2-HMAC-SHA1 of
''' the password in UTF-8, the salt and 1000 iterations. A wrong password throws.
''' </summary>
Public Class Crypto
    Implements IDisposable

    Private ReadOnly _aes As Aes = Aes.Create()

    Public Sub DecryptFile(ByVal source As String, ByVal destination As String, ByVal password As String)
        Using input As New FileStream(source, FileMode.Open, FileAccess.Read)
            Dim salt(15) As Byte
            input.Read(salt, 0, salt.Length)
            Using derived As New Rfc2898DeriveBytes(password, salt, 1000)
                _aes.Key = derived.GetBytes(32)
                _aes.IV = derived.GetBytes(16)
            End Using
            Using decrypted As New CryptoStream(input, _aes.CreateDecryptor(), CryptoStreamMode.Read),
                  output As New FileStream(destination, FileMode.Create)
                decrypted.CopyTo(output)
            End Using
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _aes.Dispose()
    End Sub

End Class
