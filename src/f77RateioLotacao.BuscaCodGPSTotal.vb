Partial Friend Class f77RateioLotacao
    Inherits VBLibrary.VB6Form

#Region "FAD - Dataset"											'-------------------------------------------------------------------------
#End Region														'-------------------------------------------------------------------------


	'=========================================================================
	' Funcao..: BuscaCodGPSTotal
	' Objetivo: Busca código de GPS do Histórico de GFIP
	' Retorno.: Sucesso(True) ou Falha(False)
	' Parâmetros:
	'           pCodPessoa : Código da Pessoa
	'           pDataI     : Data do Comissionamento
	'=========================================================================
	Private Function fBuscaCodGPSTotal(ByVal pCodPessoa As Integer, _
                                      ByVal pDataI As String, ByVal pDataF As String) As Boolean

        ' Splits pDataI to pDataF (both inclusive) into segments by the code in force, sums days
        ' per code into the HT arrays, then turns the days into shares.
        Dim sSql As String = ""
        Dim rsHist As ADODB.Recordset

        Dim dDataAnt As Date
        Dim sCodGPS As String

        ' Any runtime error, such as a failed query or an overflow, goes to L_Err, which reports
        ' it and returns False. The arrays may then hold partial data.
        On Error GoTo L_Err

        ' Resetting to slot 0 drops entries from an earlier call. Slot 0 stays unused and data
        ' starts at index 1.
        ReDim vtCodLotGpsHT(0)
        ReDim vtDiasHT(0)
        ReDim vtPercHT(0)


        fBuscaCodGPSTotal = False

        'ALTERADO: (06/11/2009) EXECUÇÃO ANTIGA NÃO BUSCAVA O ÚLTIMO HISTÓRICO 
        '          SE COMISSIONAMENTO FOSSE NO MESMO DIA DO ÚLTIMO HISTÓRICO
        sSql = "SELECT * FROM HIST_COD_GFIP "
        sSql = sSql & " WHERE hcgCodPessoa = " & pCodPessoa
        ' Only the upper bound is filtered, because rows before pDataI are needed to find the code
        ' already in force when the period starts.
        sSql = sSql & " AND hcgDataCodigo <= " & oLib.CR_FormatData(pDataF, HSIS.BDClasse)
        sSql = sSql & " AND hcgCodEmpresa = '" & HSIS.CodEmpresa & "'"
        sSql = sSql & " ORDER BY hcgDataCodigo ASC"

        rsHist = HSIS.BDConexao.Execute(sSql)

        'CASO NÃO TENHA HISTÓRICO, BUSCA NA TABELA PRINCIPAL
        If rsHist.EOF Then
            ReDim Preserve vtCodLotGpsHT(1)
            ' This reads the current record of dset, so dset must be on this employee's row.
            vtCodLotGpsHT(1) = dset.Fields("fihCodGRPS").Value

            ReDim Preserve vtDiasHT(1)
            ' The count is inclusive: 1 Mar to 31 Mar gives 30 + 1 = 31 days.
            vtDiasHT(1) = DateDiff("d", pDataI, pDataF) + 1

            ReDim Preserve vtPercHT(1)
            ' With no history the whole period goes to one code, stored as 100 rather than as a
            ' fraction of 1.
            vtPercHT(1) = 100

            fBuscaCodGPSTotal = True
        Else

        Dim nCont As Integer = 0
        Dim nDias As Integer
        Dim nX As Integer

        Do While Not rsHist.EOF
            'BUSCA CÓDIGO DA DATA DO COMISSIONAMENTO PARA TRÁS
            If DateDiff("d", pDataI, rsHist.Fields("hcgDataCodigo").Value) <= 0 Then
                dDataAnt = CDate(pDataI)
                If Not IsNumeric(rsHist.Fields("hcgReserva").Value) Then
                    'CONSERVA O MAIOR HISTÓRICO, CASO TENHAM HISTÓRICOS NO MESMO DIA.
                    sCodGPS = dset.Fields("fihCodGRPS").Value
                Else
                    sCodGPS = Val(rsHist.Fields("hcgReserva").Value)
                End If
                nCont = 1
            Else
                ' nCont 0 means no row lies on or before pDataI, so the days from pDataI up to the
                ' first row count under the main table's fihCodGRPS.
                If nCont = 0 Then
                    'COMISSIONAMENTO "ENTRE" HISTÓRICOS. PEGA O CÓDIGO DO
                    'PRIMEIRO HISTÓRICO POSTERIOR A DATA DO COMISSIONAMENTO
                    nDias = DateDiff("d", pDataI, rsHist.Fields("hcgDataCodigo").Value)
                    sCodGPS = dset.Fields("fihCodGRPS").Value
                ElseIf nCont = 1 Then
                    'COMISSIONAMENTO "DENTRO" DO PRIMEIRO HISTÓRICO. 
                    'PEGA A DATA DO COMISSIONAMENTO E A DATA DO PRÓXIMO HISTÓRICO
                    nDias = DateDiff("d", dDataAnt, rsHist.Fields("hcgDataCodigo").Value)
                Else
                    'LIGA A DATA DO HISTÓRICO ANTERIOR COM O PRÓXIMO
                    nDias = DateDiff("d", dDataAnt, rsHist.Fields("hcgDataCodigo").Value)
                End If

                Dim bAchou As Boolean = False

                For nX = 1 To UBound(vtCodLotGpsHT)
                    If vtCodLotGpsHT(nX) = sCodGPS Then
                        'INCREMENTA O CÓDIGO ATUAL NO ARRAY
                        vtDiasHT(nX) += nDias
                        bAchou = True
                    End If
                Next nX
                'CÓDIGO NÃO FOI CARREGADO. ENTÃO O INCLUI.
                If Not bAchou Then
                    ' When the For loop runs to the end, nX is left at UBound + 1, so this ReDim
                    ' Preserve adds exactly one slot. With only slot 0 present the loop does not
                    ' run and nX is 1.
                    ReDim Preserve vtCodLotGpsHT(nX)
                    vtCodLotGpsHT(nX) = sCodGPS
                    ReDim Preserve vtDiasHT(nX)
                    vtDiasHT(nX) = nDias
                    ReDim Preserve vtPercHT(nX)
                    vtPercHT(nX) = 0     'zerado, poderá ser editado pelo usuário.
                End If

                dDataAnt = rsHist.Fields("hcgDataCodigo").Value
                ' The next segment starts on this row's date under this row's code. The row's own
                ' day belongs to that next segment.
                If Not IsNumeric(rsHist.Fields("hcgReserva").Value) Then
                    sCodGPS = dset.Fields("fihCodGRPS").Value
                Else
                    sCodGPS = Val(rsHist.Fields("hcgReserva").Value)
                End If
                nCont = 2

            End If

            rsHist.MoveNext()

        Loop

        'ÚLTIMO HISTÓRICO
        Dim nDiasFin As Integer = DateDiff("d", dDataAnt, pDataF) + 1
        ' The last segment adds 1 because pDataF itself counts, while earlier segments stop the
        ' day before the next row. Example: period 1 Mar to 31 Mar, rows 15 Feb code A and 10 Mar
        ' code B give A 9 days (1 to 10 Mar) and B 22 days (21 + 1), 31 in all.
        Dim bAchou2 As Boolean = False
        Dim nX2 As Integer

        For nX2 = 1 To UBound(vtCodLotGpsHT)
            If vtCodLotGpsHT(nX2) = sCodGPS Then
                'INCREMENTA O CÓDIGO ATUAL NO ARRAY
                vtDiasHT(nX2) += nDiasFin
                bAchou2 = True
            End If
        Next nX2
        'CÓDIGO NÃO FOI CARREGADO. ENTÃO O INCLUI.
        If Not bAchou2 Then
            ReDim Preserve vtCodLotGpsHT(nX2)
            vtCodLotGpsHT(nX2) = sCodGPS
            ReDim Preserve vtDiasHT(nX2)
            vtDiasHT(nX2) = nDiasFin
            ReDim Preserve vtPercHT(nX2)
            vtPercHT(nX2) = 0     'zerado, poderá ser editado pelo usuário.
        End If

        Dim nDiasTotal As Integer = 0

        For nX = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHT, 1)
            nDiasTotal = nDiasTotal + vtDiasHT(nX)
        Next nX

        For nX = 1 To UBound(vtCodLotGpsHT)
            ' Each share is days over the total, a fraction of 1 kept to six decimals: 9/31 gives
            ' 0.290323 and 22/31 gives 0.709677.
            vtPercHT(nX) = Format((CDbl(vtDiasHT(nX)) / nDiasTotal), "0.000000")
        Next nX

        fBuscaCodGPSTotal = True

        End If


L_Exit:

        ' rsHist is still Nothing if the error came before Execute returned, so Close is skipped.
        If Not rsHist Is Nothing Then
            rsHist.Close()
        End If

        rsHist = Nothing

        Exit Function

L_Err:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código GPS - Histórico Total")
        fBuscaCodGPSTotal = False
        Resume L_Exit

    End Function


    '=========================================================================
    ' Funcao..: BuscaCodGPSH13
    ' Objetivo: Busca código de GPS do Histórico de GFIP
    ' Retorno.: Sucesso(True) ou Falha(False)
    ' Parâmetros:
    '           pCodPessoa : Código da Pessoa
    '           pDataI     : Data do Comissionamento
    '=========================================================================
    Private Function fBuscaCodGPSH13(ByVal pCodPessoa, _
                                    ByVal pDataI, ByVal pDataF) As Boolean

        ' This runs the same steps as fBuscaCodGPSTotal but fills the H13 arrays. pDataI and
        ' pDataF are untyped and converted where used.
        Dim sSql As String = ""
        Dim rsHist As ADODB.Recordset

        Dim dDataAnt As Date
        Dim sCodGPS As String = ""

        On Error GoTo L_Err

        ReDim vtCodLotGpsH13(0)
        ReDim vtDiasH13(0)
        ReDim vtPercH13(0)


        fBuscaCodGPSH13 = False

        'ALTERADO: (06/11/2009) EXECUÇÃO ANTIGA NÃO BUSCAVA O ÚLTIMO HISTÓRICO 
        '          SE COMISSIONAMENTO FOSSE NO MESMO DIA DO ÚLTIMO HISTÓRICO
        sSql = "SELECT * FROM HIST_COD_GFIP "
        sSql = sSql & (" WHERE hcgCodPessoa = " & pCodPessoa)
        sSql = sSql & " AND hcgDataCodigo <= " & oLib.CR_FormatData(CStr(pDataF), HSIS.BDClasse)
        sSql = sSql & " AND hcgCodEmpresa = '" & HSIS.CodEmpresa & "'"
        sSql = sSql & " ORDER BY hcgDataCodigo ASC"

        rsHist = HSIS.BDConexao.Execute(sSql)

        'CASO NÃO TENHA HISTÓRICO, BUSCA NA TABELA PRINCIPAL
        If rsHist.EOF Then
            ReDim Preserve vtCodLotGpsH13(1)
            vtCodLotGpsH13(1) = dset.Fields("fihCodGRPS").Value

            ReDim Preserve vtDiasH13(1)
            vtDiasH13(1) = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

            ReDim Preserve vtPercH13(1)
            vtPercH13(1) = 100

            fBuscaCodGPSH13 = True
        Else

        Dim nCont As Short = 0
        ' Day counts here are Short, as are vtDiasH13 and nDiasTotal. A count above 32767
        ' overflows and ends in L_Err.
        Dim nDias As Short
        Dim nX As Short

        Do While Not rsHist.EOF
            'BUSCA CÓDIGO DA DATA DO COMISSIONAMENTO PARA TRÁS
            If VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, rsHist.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <= 0 Then
                dDataAnt = CDate(pDataI)
                If Not VBLibrary.VB6Methods.IsNumeric6(rsHist.Fields("hcgReserva").Value) Then
                    'CONSERVA O MAIOR HISTÓRICO, CASO TENHAM HISTÓRICOS NO MESMO DIA.
                    sCodGPS = dset.Fields("fihCodGRPS").Value
                Else
                    sCodGPS = Val(rsHist.Fields("hcgReserva").Value)
                End If
                nCont = 1
            Else
                If nCont = 0 Then
                    'COMISSIONAMENTO "ENTRE" HISTÓRICOS. PEGA O CÓDIGO DO
                    'PRIMEIRO HISTÓRICO POSTERIOR A DATA DO COMISSIONAMENTO
                    nDias = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, rsHist.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    sCodGPS = dset.Fields("fihCodGRPS").Value
                ElseIf nCont = 1 Then
                    'COMISSIONAMENTO "DENTRO" DO PRIMEIRO HISTÓRICO. 
                    'PEGA A DATA DO COMISSIONAMENTO E A DATA DO PRÓXIMO HISTÓRICO
                    nDias = VBLibrary.VB6VariantMethods.DateDiff6("d", dDataAnt, rsHist.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                Else
                    'LIGA A DATA DO HISTÓRICO ANTERIOR COM O PRÓXIMO
                    nDias = VBLibrary.VB6VariantMethods.DateDiff6("d", dDataAnt, rsHist.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                End If

                Dim bAchou As Boolean = False

                For nX = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1)
                    If vtCodLotGpsH13(nX) = sCodGPS Then
                        'INCREMENTA O CÓDIGO ATUAL NO ARRAY
                        vtDiasH13(nX) += nDias
                        bAchou = True
                    End If
                Next nX
                'CÓDIGO NÃO FOI CARREGADO. ENTÃO O INCLUI.
                If Not bAchou Then
                    ' As in the regular-pay loop, nX ends at UBound + 1, so the new code goes into
                    ' one new slot at the end.
                    ReDim Preserve vtCodLotGpsH13(nX)
                    vtCodLotGpsH13(nX) = sCodGPS
                    ReDim Preserve vtDiasH13(nX)
                    vtDiasH13(nX) = nDias
                    ReDim Preserve vtPercH13(nX)
                    vtPercH13(nX) = 0     'zerado, poderá ser editado pelo usuário.
                End If

                dDataAnt = rsHist.Fields("hcgDataCodigo").Value
                If Not VBLibrary.VB6Methods.IsNumeric6(rsHist.Fields("hcgReserva").Value) Then
                    sCodGPS = dset.Fields("fihCodGRPS").Value
                Else
                    sCodGPS = Val(rsHist.Fields("hcgReserva").Value)
                End If
                nCont = 2

            End If

            rsHist.MoveNext()

        Loop


        'ÚLTIMO HISTÓRICO
        nDias = VBLibrary.VB6VariantMethods.DateDiff6("d", dDataAnt, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

        Dim bAchou2 As Boolean = False
        Dim nX2 As Short

        For nX2 = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1)
            If vtCodLotGpsH13(nX2) = sCodGPS Then
                'INCREMENTA O CÓDIGO ATUAL NO ARRAY
                vtDiasH13(nX2) += nDias
                bAchou2 = True
            End If
        Next nX2
        'CÓDIGO NÃO FOI CARREGADO. ENTÃO O INCLUI.
        If Not bAchou2 Then
            ReDim Preserve vtCodLotGpsH13(nX2)
            vtCodLotGpsH13(nX2) = sCodGPS
            ReDim Preserve vtDiasH13(nX2)
            vtDiasH13(nX2) = nDias
            ReDim Preserve vtPercH13(nX2)
            vtPercH13(nX2) = 0     'zerado, poderá ser editado pelo usuário.
        End If


        Dim nDiasTotal As Short = 0

        For nX = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1)
            nDiasTotal = nDiasTotal + vtDiasH13(nX)
        Next nX

        For nX = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1)
            vtPercH13(nX) = VBLibrary.VB6Methods.Format6((CDbl(vtDiasH13(nX)) / nDiasTotal), "0.000000", 0, 0)
        Next nX

        fBuscaCodGPSH13 = True

        End If


L_Exit:

        If Not rsHist Is Nothing Then
            rsHist.Close()
        End If

        rsHist = Nothing

        Exit Function

L_Err:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código GPS - Histórico 13 Salário")
        fBuscaCodGPSH13 = False
        Resume L_Exit

    End Function


End Class
