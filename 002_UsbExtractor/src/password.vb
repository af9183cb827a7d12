' Decrypts safe.bsrs from the working directory with the typed password into a temporary zip,
' extracts that zip into the shared destination, then deletes both files. The button handler locks
' the input and starts the BackgroundWorker. DoWork sets success. RunWorkerCompleted either
' unlocks the input for another try or opens the destination and exits. Closing the form removes
' the executable and its libraries from the working directory.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Public Class password


    Private WithEvents _crypto As Crypto
    Dim cri As String
    Dim decri As String
    Dim pass As String
    ''' <summary>
    ''' The name is built once per form instance from the temp folder plus a random name with a .zip
    ''' extension, so repeated attempts reuse the same path.
    ''' </summary>
    Dim cfilename As String = Path.GetTempPath() & Path.GetFileNameWithoutExtension(Path.GetRandomFileName()) & ".zip"
    ''' <summary>
    ''' DoWork sets this on the worker thread, and RunWorkerCompleted reads it after DoWork has
    ''' finished.
    ''' </summary>
    Dim success As Boolean = False

    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click

        ' The password is captured here so that DoWork reads the field instead of the control from
        ' the worker thread.
        pass = XpTextBox1.Text

        btnok.Enabled = False
        btnstop.Visible = True
        XpTextBox1.Enabled = False
        ProgressRoller1.Run("Deprotecting in progress...")
        BackgroundWorker1.RunWorkerAsync()

    End Sub



    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Try
            If mode = "chiavetta" Then

                Dim fastZip As FastZip


                ' This folder is relative to the working directory and matches the where value set
                ' by the USB option.
                Directory.CreateDirectory("Deprotected")


                _crypto = New Crypto
                ' A wrong password or a missing file throws here, which skips extraction and
                ' leaves safe.bsrs in place.
                _crypto.DecryptFile("safe.bsrs", cfilename, pass)
                _crypto?.Dispose()

                fastZip = New FastZip
                fastZip.ExtractZip(cfilename, [where], "")
                ' The encrypted source is deleted only after extraction has returned without
                ' throwing.
                Kill("safe.bsrs")
                Kill(cfilename)
                MsgBox("The storage has been deprotected.", MsgBoxStyle.Information)

                success = True

            Else

                Dim fastZip As FastZip
                _crypto = New Crypto
                _crypto.DecryptFile("safe.bsrs", cfilename, pass)
                _crypto?.Dispose()

                fastZip = New FastZip
                fastZip.ExtractZip(cfilename, [where], "")
                Kill("safe.bsrs")
                Kill(cfilename)
                MsgBox("The storage has been deprotected.", MsgBoxStyle.Information)

                success = True

            End If
        Catch ee As Exception
            ' The error is shown and success stays False, so RunWorkerCompleted lets the user try again.
            MsgBox("Error during the folder deprotection. Details: " & ee.Message, MsgBoxStyle.Exclamation)
        Finally
            ' This runs on both success and failure, so the decrypted zip does not stay in the
            ' temp folder.
            If File.Exists(cfilename) Then Kill(cfilename)
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If Not success Then
            btnok.Enabled = True
            XpTextBox1.Enabled = True
            btnstop.Visible = False
            Return
        End If
        Process.Start([where])
        Application.Exit()
    End Sub

    Private Sub btnstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnstop.Click
        If MsgBox("Do you really want to stop this operation? You could loose some files if you stop this task.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical) = MsgBoxResult.Ok Then
            ' ExitThread ends the UI message loop even while the worker may still be writing
            ' files.
            Application.ExitThread()
        End If
    End Sub

    Private Sub password_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Each deletion has its own Try, so a missing or locked file does not stop the others.
            Kill("USBextractor.exe")
        Catch ex As Exception
        End Try
        Try
            Kill("xpcommoncontrols.dll")
        Catch ex As Exception
        End Try
        Try
            Kill("ICSharpCode.SharpZipLib.dll")
        Catch ex As Exception
        End Try
        Try
            Kill("progressroller.dll")
        Catch ex As Exception
        End Try
    End Sub
End Class
