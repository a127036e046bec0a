''' <summary>
''' The program's own small helpers, shared by the forms.
''' </summary>
Module ZentaRiaUtils

    ''' <summary>
    ''' Reads a database value as a number, with Null read as 0.
    ''' </summary>
    Public Function IsDBNullToDouble(ByVal pValor As Object) As Double
        If IsDBNull(pValor) Then
            IsDBNullToDouble = 0
        Else
            IsDBNullToDouble = CDbl(pValor)
        End If
    End Function

End Module
