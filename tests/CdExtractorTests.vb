Imports System.Reflection
Imports Xunit

''' <summary>
''' Drives the CD extractor's password form on the shared UI thread. Deprotect answers the folder
''' chooser, points where at a scratch folder, types the password and collects the message box text.
''' Each test then checks the extracted file, or that nothing was extracted.
''' </summary>
Public Class CdExtractorTests

    ''' <summary>
    ''' Shows the password form, presses OK on its folder chooser, then sets where to out in the
    ''' scratch folder, types the password and presses Ok. Gives back the message shown.
    ''' </summary>
    Private Shared Function Deprotect(ByVal form As CdExtractor.password, ByVal scratch As String, ByVal typed As String) As String
        ' The watcher starts before Show, because the chooser opens while the form is being shown
        ' and must be found from another thread.
        Dim chooser = PressOk()
        form.Show()
        Assert.True(chooser.Wait(30000))
        CdExtractor.where = Path.Combine(scratch, "out")
        form.XpTextBox1.Text = typed
        ' Started before the click, so a modal message box raised by the click can be answered
        ' from another thread.
        Dim message = PressOk()
        form.Button1.PerformClick()
        WaitFor(Function() message.IsCompleted)
        WaitFor(Function() form.IsDisposed)
        Return message.Result
    End Function

    <Fact>
    Public Sub DeprotectsTheCdIntoWhere()
        RunInScratch(Sub(scratch)
                         ProtectedFile.Write("safe.bspc", "sample")
                         Dim form As New CdExtractor.password()
                         ' Read by reflection before deprotecting, so the test can check
                         ' afterwards that this temporary zip was removed.
                         Dim tempZip = CStr(GetType(CdExtractor.password).GetField("cfilename", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))
                         Assert.Equal("The CD has been deprotected.", Deprotect(form, scratch, "sample"))
                         Assert.Equal(ProtectedFile.Contents, File.ReadAllText(Path.Combine(scratch, "out", "notes", "list.txt")))
                         Assert.False(File.Exists(tempZip))
                     End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordShowsTheErrorAndExtractsNothing()
        RunInScratch(Sub(scratch)
                         ProtectedFile.Write("safe.bspc", "sample")
                         Dim message = Deprotect(New CdExtractor.password(), scratch, "wrong")
                         Assert.StartsWith("Error during the folder deprotection. Details: ", message)
                         Assert.False(Directory.Exists(Path.Combine(scratch, "out")))
                     End Sub)
    End Sub

End Class
