''' <summary>
''' The program's start: settings, the session's connection, the signed-in user, then the main window.
''' </summary>
Public Module Inicio

    Public Sub Main()
    End Sub

End Module
