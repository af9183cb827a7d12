Imports Xunit

''' <summary>
''' Round-trips ProtectedFile through Crypto.DecryptFile: the right password must give back the
''' exact zip bytes that were written, and a wrong one must throw.
''' </summary>
Public Class CryptoTests

    <Fact>
    Public Sub RightPasswordGivesBackTheArchive()
        RunInScratch(Sub(scratch)
                         Dim archive As Byte() = ProtectedFile.Write("safe.bspc", "sample")
                         Using crypto As New CdExtractor.Crypto()
                             crypto.DecryptFile("safe.bspc", "out.zip", "sample")
                         End Using
                         Assert.Equal(archive, File.ReadAllBytes("out.zip"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordThrows()
        RunInScratch(Sub(scratch)
                         ProtectedFile.Write("safe.bspc", "sample")
                         Using crypto As New CdExtractor.Crypto()
                             ' ThrowsAny also accepts subclasses, since a wrong key shows up as a
                             ' padding failure whose exact exception type may vary.
                             Assert.ThrowsAny(Of CryptographicException)(Sub() crypto.DecryptFile("safe.bspc", "out.zip", "wrong"))
                         End Using
                     End Sub)
    End Sub

End Class
