' Part of the stand-ins for the payroll module's business objects (o76*): the rows one of them has
' read and the statements it runs, with their values as parameters. Retorno is 0 for a row read (or
' a statement run), 1 for no row, 2 for an error (shown through oErr), as in the program's own o77
' objects.
Friend Class o76Tabela
    Friend Cn As ADODB.Connection
    Friend Retorno As Short = 1
    Friend Linha As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private mDset As ADODB.Recordset

    ''' <summary>Runs the query; its first row goes to Linha.</summary>
    Friend Sub Monta(ByVal pOnde As String, ByVal pSql As String, ByVal ParamArray pValores() As Object)
        mDset = Comando(pOnde, pSql, pValores)
        If mDset IsNot Nothing Then Le()
    End Sub

    Friend Sub Proximo()
        mDset.MoveNext()
        Le()
    End Sub

    Private Sub Le()
        Linha.Clear()
        Retorno = If(mDset.EOF, 1, 0)
        If Retorno <> 0 Then Exit Sub
        For i As Integer = 0 To mDset.Fields.Count - 1
            Linha(mDset.Fields(i).Name) = mDset.Fields(i).Value
        Next
    End Sub

    ''' <summary>Runs a statement; Retorno 0, or 2 when it fails.</summary>
    Friend Function Comando(ByVal pOnde As String, ByVal pSql As String, ByVal ParamArray pValores() As Object) As ADODB.Recordset
        Try
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = If(Cn, CR77LibLogin.HSIS.BDConexao)
            cmd.CommandText = pSql
            For Each v As Object In pValores
                If TypeOf v Is String Then
                    cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(v)), v))
                Else
                    ' adVariant: numbers and dates go as they are.
                    cmd.Parameters.Append(cmd.CreateParameter(, CType(12, ADODB.DataTypeEnum), ADODB.ParameterDirectionEnum.adParamInput, 0, v))
                End If
            Next
            Comando = cmd.Execute()
            Retorno = 0
        Catch ex As Exception
            CR77Lib.oErr.CR_TrataErros(Err.Number, ex.Message, 0, pOnde)
            Retorno = 2
            Return Nothing
        End Try
    End Function

    ''' <summary>Inserts the columns of pValores into pTabela.</summary>
    Friend Sub Insere(ByVal pOnde As String, ByVal pTabela As String, ByVal pValores As Dictionary(Of String, Object))
        Dim oMarcas As New List(Of String)
        For Each sCampo As String In pValores.Keys
            oMarcas.Add("?")
        Next
        Dim oValores As New List(Of Object)(pValores.Values)
        Comando(pOnde, "INSERT INTO " & pTabela & " (" & String.Join(", ", pValores.Keys) & ") VALUES (" & String.Join(", ", oMarcas) & ")", oValores.ToArray())
    End Sub

    ''' <summary>Inserts the row read last into pTabela, with the columns of pNovos changed.</summary>
    Friend Sub InsereCopia(ByVal pOnde As String, ByVal pTabela As String, ByVal pNovos As Dictionary(Of String, Object))
        Dim oValores As New Dictionary(Of String, Object)(Linha, StringComparer.OrdinalIgnoreCase)
        For Each oNovo As KeyValuePair(Of String, Object) In pNovos
            oValores(oNovo.Key) = oNovo.Value
        Next
        Insere(pOnde, pTabela, oValores)
    End Sub
End Class
