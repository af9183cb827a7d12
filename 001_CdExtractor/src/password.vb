' Asks for a destination folder when the form loads, then decrypts "safe.bspc" with the typed
' password into a temporary zip and extracts that zip into the folder. The password is captured on
' the UI thread into pass, and the folder is kept in the module field where. The decryption and
' extraction run on a background worker, and the application exits when the worker completes.
Imports ProgressRoller
Public Class password
    Dim cri As String
    Dim decri As String
    Dim pass As String
    ''' <summary>
    ''' GetFileNameWithoutExtension drops the random extension so ".zip" can be appended, e.g.
    ''' "k3f9q2ab.x1z" becomes "k3f9q2ab.zip" in the temp folder.
    ''' </summary>
    Dim cfilename As String = System.IO.Path.GetTempPath & System.IO.Path.GetFileNameWithoutExtension(System.IO.Path.GetRandomFileName) & ".zip"
    Private WithEvents _crypto As Crypto

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        pass = XpTextBox1.Text
        Button1.Enabled = False
        XpTextBox1.Enabled = False
        btnstop.Visible = True

        ProgressRoller1.Run("Deprotecting in progress...")
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' The Finally block deletes the temporary zip even when decryption or extraction throws, so no
    ''' decrypted archive is left in the temp folder.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try

            _crypto = New Crypto
            _crypto.DecryptFile("safe.bspc", cfilename, pass)

            If _crypto IsNot Nothing Then
                _crypto.Dispose()
            End If


            Dim fastZip As ICSharpCode.SharpZipLib.Zip.FastZip = New ICSharpCode.SharpZipLib.Zip.FastZip()
            fastZip.ExtractZip(cfilename, where, "")
            FileSystem.Kill(cfilename)
            MsgBox("The CD has been deprotected.", MsgBoxStyle.Information)
            Exit Sub
        Catch ex As Exception
            MsgBox("Error during the folder deprotection. Details: " & ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        Finally
            If System.IO.File.Exists(cfilename) Then FileSystem.Kill(cfilename)
        End Try


    End Sub

    ''' <summary>
    ''' Runs after success or failure alike, because DoWork has already shown its own message.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Application.Exit()

    End Sub

    Private Sub password_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim folderDlg As New System.Windows.Forms.FolderBrowserDialog
            With folderDlg
                .Description = "Select where the protected files will be restored:"
                ' Cancelling calls End, which stops the process before the form is used, so the
                ' worker never runs with where unset.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Where = .SelectedPath
                Else : End
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnstop.Click
        If MsgBox("Do you really want to stop this operation?", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical) = MsgBoxResult.Ok Then
            Application.ExitThread()
        End If


    End Sub

End Class

Module variabili
    ''' <summary>
    ''' Shared through the module so the background worker can read the folder chosen in
    ''' password_Load.
    ''' </summary>
    Public where As String
End Module
