''' <summary>
''' Start window that offers two restore targets. PictureBox2 asks the user for a destination
''' folder, and PictureBox1 uses a fixed relative folder instead. Both record the choice in the
''' shared module fields, open the password form and hide this window.
''' </summary>
Public Class main

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

        Try

            Dim fbdDialog As New FolderBrowserDialog
            With fbdDialog
                .Description = "Select where the protected files will be restored:"
                If fbdDialog.ShowDialog() = DialogResult.OK Then
                    [where] = fbdDialog.SelectedPath
                Else
                    ' Cancelling the dialog leaves the shared fields unchanged and keeps this
                    ' window visible.
                    Return
                End If
            End With

            mode = "cartella"

            password.Show()
            ShowInTaskbar = False
            Me.Hide()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        My.Computer.FileSystem.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Deprotected")
        ' This is a relative path, so extraction and the later Process.Start resolve it against
        ' the current working directory.
        [where] = "Deprotected"

        mode = "chiavetta"

        password.Show()
        ShowInTaskbar = False
        Me.Hide()

    End Sub

End Class
