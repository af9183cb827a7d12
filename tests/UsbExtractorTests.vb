Imports ICSharpCode.SharpZipLib.Zip
Imports Xunit

''' <summary>
''' Drives the USB extractor forms on the shared UI thread. The main form's picture opens the
''' password form, and Deprotect types a password and reads the message box. The tests check the
''' extracted folder, whether safe.bsrs survives, and that the program's files are deleted when the
''' password form closes.
''' </summary>
Public Class UsbExtractorTests

    ''' <summary>
    ''' Shows the main form and chooses "In a folder into this USB Storage"; gives back the
    ''' password form that it opens.
    ''' </summary>
    Private Shared Function ChooseThisUsbStorage() As UsbExtractor.password
        Dim main As New UsbExtractor.main()
        main.Show()
        ' PictureBox has no PerformClick, so Click raises OnClick by reflection.
        Click(main.PictureBox1)
        ' The main form is checked through the X server rather than through Visible, waiting until
        ' its window is no longer mapped.
        WaitFor(Function() Not IsOnScreen(main))
        ' Single fails the test unless exactly one password form is open.
        Return Application.OpenForms.OfType(Of UsbExtractor.password)().Single()
    End Function

    ''' <summary>Types the password, presses Ok and gives back the message shown.</summary>
    Private Shared Function Deprotect(ByVal form As UsbExtractor.password, ByVal typed As String) As String
        form.XpTextBox1.Text = typed
        Dim message = PressOk()
        form.btnok.PerformClick()
        ' The message alone is not enough: the worker may still be finishing, and its completion
        ' is only handled while DoEvents pumps here.
        WaitFor(Function() message.IsCompleted AndAlso Not form.BackgroundWorker1.IsBusy)
        Return message.Result
    End Function

    <Fact>
    Public Sub ChoosingThisUsbStorageOpensThePasswordForm()
        RunInScratch(Sub(scratch)
                         Dim form = ChooseThisUsbStorage()
                         Assert.Equal("Deprotected", UsbExtractor.where)
                         Assert.Equal("chiavetta", UsbExtractor.mode)
                         Assert.True(form.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub DeprotectsTheStorageIntoDeprotected()
        RunInScratch(Sub(scratch)
                         ProtectedFile.Write("safe.bsrs", "sample")
                         Assert.Equal("The storage has been deprotected.", Deprotect(ChooseThisUsbStorage(), "sample"))
                         Assert.Equal(ProtectedFile.Contents, File.ReadAllText(Path.Combine(scratch, "Deprotected", "notes", "list.txt")))
                         Assert.False(File.Exists("safe.bsrs"))
                     End Sub)
    End Sub

    ''' <summary>A wrong password, or a folder in Deprotected where the archive holds a file, fails.</summary>
    <Theory>
    <InlineData("wrong", "")>
    <InlineData("sample", "notes/list.txt")>
    Public Sub FailedDeprotectionKeepsTheProtectedFile(ByVal typed As String, ByVal inTheWay As String)
        RunInScratch(Sub(scratch)
                         ProtectedFile.Write("safe.bsrs", "sample")
                         Directory.CreateDirectory(Path.Combine("Deprotected", inTheWay))
                         Assert.StartsWith("Error during the folder deprotection. Details: ", Deprotect(ChooseThisUsbStorage(), typed))
                         Assert.True(File.Exists("safe.bsrs"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub ClosingThePasswordFormDeletesTheProgramAndItsLibraries()
        RunInScratch(Sub(scratch)
                         ' Empty files named like the program's and libraries' assemblies are
                         ' placed in the working directory, where closing the password form is
                         ' expected to delete them.
                         Dim built = {GetType(UsbExtractor.main), GetType(SteepValley.Windows.Forms.XPTextBox), GetType(FastZip), GetType(ProgressRoller.ProgressRoller)}.
                             Select(Function(t) Path.Combine(scratch, Path.GetFileName(t.Assembly.Location))).ToArray()
                         For Each copy In built
                             File.WriteAllText(copy, "")
                         Next
                         Dim form As New UsbExtractor.password()
                         form.Show()
                         form.Close()
                         Assert.All(built, Sub(copy) Assert.False(File.Exists(copy), copy))
                     End Sub)
    End Sub

End Class
