''' <summary>
''' Stand-in for the screen recorder that the toolbar's GRAVATELA button opens, which is not
''' rebuilt: it says that no recorder is installed on this machine.
''' </summary>
Module Gravador

    Public Sub sAbreGravador()
        VBLibrary.VB6Methods.MsgBox6("Gravador de tela não instalado nesta estação.", MsgBoxStyle.Information, "Gravador de Tela")
    End Sub

End Module
