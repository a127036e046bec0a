''' <summary>
''' The idle lock's Windows calls (user32's GetLastInputInfo, kernel32's GetTickCount), which this
''' machine lacks: the tick count is Environment.TickCount and the last input is the last key or
''' mouse message that the program's own windows received (FiltroEntrada, registered by Main).
''' </summary>
Module Inatividade

    Structure LASTINPUTINFO
        Dim cbSize As Integer
        Dim dwTime As Integer
    End Structure

    ' Tick count of the last key or mouse message.
    Friend I_UltimaEntrada As Integer = Environment.TickCount

    Function GetTickCount() As Integer
        Return Environment.TickCount
    End Function

    Function GetLastInputInfo(ByRef plii As LASTINPUTINFO) As Boolean
        plii.dwTime = I_UltimaEntrada
        Return True
    End Function

    Class FiltroEntrada
        Implements System.Windows.Forms.IMessageFilter

        ' WM_KEYDOWN to WM_SYSDEADCHAR (&H100-&H109) and WM_MOUSEMOVE to WM_MOUSEWHEEL (&H200-&H20A).
        Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
            If (m.Msg >= &H100 And m.Msg <= &H109) Or (m.Msg >= &H200 And m.Msg <= &H20A) Then I_UltimaEntrada = Environment.TickCount
            Return False
        End Function
    End Class

End Module
