''' <summary>
''' Stand-in for the ProgressRoller control library, which no registry serves: only the members
''' that the extractors call. Run shows its text while the work runs.
''' </summary>
Public Class ProgressRoller
    Inherits Label

    Public Enum ControlTypeEnum
        Button
        ProgressBar
    End Enum

    Public Property ControlType As ControlTypeEnum

    Public Sub Run(ByVal text As String)
        Me.Text = text
    End Sub

End Class
