Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.UsbExtractor.main
        End Sub

    End Class

End Namespace
