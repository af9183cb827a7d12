Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CdExtractor.password
        End Sub

    End Class

End Namespace
