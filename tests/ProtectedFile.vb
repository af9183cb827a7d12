Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' Writes test data as the protector does: 16 random salt bytes, then a small zip encrypted with
''' AES-256-CBC, key and IV from PBKDF2-HMAC-SHA1 of the password, the salt and 1000 iterations.
''' </summary>
Friend Module ProtectedFile

    Friend Const Contents As String = "one" & vbLf & "two" & vbLf

    ''' <summary>Writes the protected file and gives back the zip that it holds.</summary>
    Friend Function Write(ByVal path As String, ByVal password As String) As Byte()
        Dim archive As New MemoryStream()
        Using zip As New ZipOutputStream(archive)
            zip.PutNextEntry(New ZipEntry("notes/list.txt"))
            Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(Contents)
            zip.Write(bytes, 0, bytes.Length)
        End Using
        Dim plain As Byte() = archive.ToArray()
        Dim salt(15) As Byte
        Using random As RandomNumberGenerator = RandomNumberGenerator.Create()
            random.GetBytes(salt)
        End Using
        Using derived As New Rfc2898DeriveBytes(password, salt, 1000), aes As Aes = Aes.Create()
            aes.Key = derived.GetBytes(32)
            aes.IV = derived.GetBytes(16)
            Using output As New FileStream(path, FileMode.Create)
                output.Write(salt, 0, salt.Length)
                Using encrypted As New CryptoStream(output, aes.CreateEncryptor(), CryptoStreamMode.Write)
                    encrypted.Write(plain, 0, plain.Length)
                End Using
            End Using
        End Using
        Return plain
    End Function

End Module
