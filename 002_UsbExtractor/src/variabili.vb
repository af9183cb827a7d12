''' <summary>
''' Shared state written by the start window and read by the password form.
''' </summary>
Module variabili
    Public where As String
    Public mode As String
End Module
