' Rebuilds the RATEIO_LOTAC split of payroll amounts for one competence across lotação or GRPS
' codes, for every company in vEmpresaProc and every selected folha. fGeraRateioLotac first
' deletes the earlier rows, then walks each payroll header and its detail rubrics in two passes.
' The first pass splits ordinary rubrics by movement, by the period's distribution arrays or by
' the contract-wide arrays. The second pass derives base-driven rubrics and the provento, desconto
' and net totals from the rows the first pass wrote. Every row is written through fGravaRateio,
' whose -1 result aborts the run; fSqlTexto escapes text for the concatenated SQL, and sFechaRs
' closes the shared recordsets before each reuse and at the end.
Partial Class f77ApropriaProjetoLotac
  Inherits VBLibrary.VB6Form

  ''' <summary>
  ''' Returns True only after all companies are processed, because the Boolean result starts False
  ''' and is set True just before HSIS_Erro, so every abort path leaves it False. Reads form state:
  ''' the parallel arrays vtCodFolha, vtCodEmpresa, vtTpFol, vtDtInicVigencia, vtDtFimVigencia and
  ''' vtCaracFolha indexed from 1, plus llCompetencia, lsDtCompet, iMetodoRateio and vEmpresaProc.
  ''' </summary>
  Private Function fGeraRateioLotac() As Boolean
    ' Runtime errors land in L_ERR, where the handler may retry, skip or abort through the
    ' HSIS_Erro cleanup.
    On Error GoTo L_ERR

    Dim sMsg As String = ""
    Dim iRet As Short

    '------------------------------------------------------------------------------------------------
    'Deleta Rateio Anterior
    '------------------------------------------------------------------------------------------------
    Dim iInd_Folha As Short
    ' Each selected folha deletes its own rows, pairing vtCodEmpresa and vtCodFolha at the same
    ' index, so those arrays must stay aligned; rows from an earlier run for the same folha are
    ' gone before any new row is written.
    For iInd_Folha = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodFolha, 1)
      Sql = "DELETE FROM RATEIO_LOTAC"
      Sql = Sql & " WHERE rtlCodEmpresa = '" & fSqlTexto(vtCodEmpresa(iInd_Folha)) & "'"
      Sql = Sql & " AND rtlTipoFolhaSecund = '" & fSqlTexto(vtCodFolha(iInd_Folha)) & "'"
      Sql = Sql & " AND rtlDataCompet = " & llCompetencia

      ' Folhas with vtTpFol equal to 2 are matched without a start date, so all of their vigência
      ' rows for the competence are removed.
      If vtTpFol(iInd_Folha) <> 2 Then
        Sql = Sql & " AND rtlDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtInicVigencia(iInd_Folha), CR77LibLogin.HSIS.BDClasse)
      End If

      Sql = Sql & " AND rtlCaracFolha = " & vtCaracFolha(iInd_Folha)
      CR77LibLogin.HSIS.BDConexao.Execute(Sql)
    Next

    '---------------------------------------------------------------------
    'Pega intervalo de competência a apropriar
    '---------------------------------------------------------------------
    Dim iAnoCompet_Prc As Short
    Dim iMesCompet_Prc As Short
    Dim iUltimoDiaMes As Short

    ' lsDtCompet must hold the year in its first four characters and the month in its last two;
    ' both are converted implicitly to Short, so a non-numeric value raises and goes to L_ERR.
    iAnoCompet_Prc = Strings.Left(lsDtCompet, 4)
    iMesCompet_Prc = Strings.Right(lsDtCompet, 2)

    ' The month is padded through the "0#" format, so month 3 becomes "03", and dtInicio is the
    ' first day of the competence month in dd/mm/yyyy; dtFim uses the last day from
    ' CR_fUltimoDiaMes in the same layout, and both bound the lookups for rubrics of type 3 and 4.
    dtInicio = VBLibrary.VB6Methods.Format6("01/" & VBLibrary.VB6Methods.Format6(iMesCompet_Prc, "0#", 0, 0) & "/" & iAnoCompet_Prc, "dd/mm/yyyy", 0, 0)
    iUltimoDiaMes = CR77Lib.oLib.CR_fUltimoDiaMes(iMesCompet_Prc, iAnoCompet_Prc)
    dtFim = VBLibrary.VB6Methods.Format6(iUltimoDiaMes & "/" & VBLibrary.VB6Methods.Format6(iMesCompet_Prc, "0#", 0, 0) & "/" & iAnoCompet_Prc, "dd/mm/yyyy", 0, 0)

    '-------------------------------------------------------------------------------------------
    ReDim vtCodLotGps(0)
    ' The distribution arrays start the run empty and are filled again whenever the person changes
    ' within a header.
    ReDim vtDias(0)
    ReDim vtPerc(0)

    ReDim vtCodLotGpsHT(0)
    ReDim vtDiasHT(0)
    ReDim vtPercHT(0)
    '-------------------------------------------------------------------------------------------

    '------------------------------------------------------------------------------------------------
    'Coleta Rubricas do Sistema
    '------------------------------------------------------------------------------------------------

    Dim codRubTotPro As Short = CR77Lib.oModObj.CR_fGetRubVincGeral(CR77Lib.P_EmpRubrica, "TotProv")
    ' Codes of the provento total, desconto total and net rubrics; detail rows with these codes
    ' are skipped in the first pass and rebuilt in the second from the split already written.
    Dim codRubTotDes As Short = CR77Lib.oModObj.CR_fGetRubVincGeral(CR77Lib.P_EmpRubrica, "TotDesc")
    Dim codRubLiq As Short = CR77Lib.oModObj.CR_fGetRubVincGeral(CR77Lib.P_EmpRubrica, "Liquido")

    '------------------------------------------------------------------------------------------------
    iCtEmpProc = 0
    ' The company index starts at 1 and the loop exits at its bottom once the index reaches the
    ' upper bound of vEmpresaProc.
    Do
      iCtEmpProc = iCtEmpProc + 1
      sCodEmpresaProc = vEmpresaProc(iCtEmpProc)

      '-------------------------------------------------------------------
      'Seleciona Cabeçalho
      '-------------------------------------------------------------------
      Dim cabec As Integer
      Dim X As Single
      ' sMsg holds only the select clause here so that the same FROM/WHERE text in Sql serves both
      ' the count and the header query below.
      sMsg = "SELECT Count(*)  AS C "

      Sql = "FROM FICHAFINANC_HEADER, TIPOFOLHA"
      Sql = Sql & " WHERE fihCodEmpresa='" & fSqlTexto(sCodEmpresaProc) & "'"
      Sql = Sql & " AND fihDataCompet = " & llCompetencia
      Sql = Sql & " AND fihTipoFolhaSecund = tflCodFolha"

      ' Builds one parenthesised group per folha joined by OR; the first group opens an extra
      ' parenthesis that the check after the loop closes. With two folhas the filter reads AND
      ' ((folha A ...) OR (folha B ...)).
      For iInd_Folha = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodFolha, 1)
        If iInd_Folha = 1 Then
          If vtTpFol(iInd_Folha) <> 2 Then
            Sql = Sql & " AND ((fihTipoFolhaSecund = '" & fSqlTexto(vtCodFolha(iInd_Folha)) & "'"
            Sql = Sql & " AND fihDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtInicVigencia(iInd_Folha), CR77LibLogin.HSIS.BDClasse)
            Sql = Sql & " AND fihDtFimVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtFimVigencia(iInd_Folha), CR77LibLogin.HSIS.BDClasse)
            Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(iInd_Folha) & ")"
          Else
            Sql = Sql & " AND ((fihTipoFolhaSecund = '" & fSqlTexto(vtCodFolha(iInd_Folha)) & "'"
            Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(iInd_Folha) & ")"
          End If
        Else
          If vtTpFol(iInd_Folha) <> 2 Then
            Sql = Sql & " OR (fihTipoFolhaSecund = '" & fSqlTexto(vtCodFolha(iInd_Folha)) & "'"
            Sql = Sql & " AND fihDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtInicVigencia(iInd_Folha), CR77LibLogin.HSIS.BDClasse)
            Sql = Sql & " AND fihDtFimVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtFimVigencia(iInd_Folha), CR77LibLogin.HSIS.BDClasse)
            Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(iInd_Folha) & ")"
          Else
            Sql = Sql & " OR (fihTipoFolhaSecund = '" & fSqlTexto(vtCodFolha(iInd_Folha)) & "'"
            Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(iInd_Folha) & ")"
          End If
        End If
      Next

      ' The extra parenthesis is closed only when the loop ran, matching the one opened at index
      ' 1; with no folhas the headers are not filtered by folha at all.
      If VBLibrary.VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
        Sql = Sql & ")"
      End If

      ' The header recordset is reused for the count and then for the header list, so it is closed
      ' before each reuse.
      sFechaRs(dsethd)
      dsethd = CR77LibLogin.HSIS.BDConexao.Execute(sMsg & Sql, ADODB.CursorTypeEnum.adOpenForwardOnly)
      cabec = dsethd.Fields("c").Value
      ' Without headers there is nothing to split, so the message is shown and the run stops with
      ' False, leaving in place any rows already written for earlier companies.
      If cabec = 0 Then
        iRet = CR77Lib.oErr.CR_Msg(16, vbCritical, "Crítica")
        fGeraRateioLotac = False
        GoTo HSIS_Erro
      Else
        ' Progress share per header; for example, 4 headers give 25 each, so the bar reaches 100
        ' after the company's last header.
        X = (100 / cabec)
      End If
      '--------------------------------------------------------------
      'Inicio do Rateio
      '--------------------------------------------------------------
      Dim i As Integer
      i = 0

      sMsg = "SELECT FICHAFINANC_HEADER.*, TIPOFOLHA.tflTipoFolha, TIPOFOLHA.tflFolhaConsolidadora "
      sMsg = sMsg & Sql

      sMsg = sMsg & " ORDER BY fihCodPessoa, tflTipoFolha ASC"

      sFechaRs(dsethd)
      dsethd = CR77LibLogin.HSIS.BDConexao.Execute(sMsg, , ADODB.CursorTypeEnum.adOpenForwardOnly)
      ' Progress starts at zero for each company, and the per-header updates at the end of the
      ' loop advance it.
      iRet = CR77LibView.CR_fSetProgresso("Cálculo do Rateio Lotação...", 2, "Inicializando... ", "", 0)

      Dim Cont As Short
      Dim Cont1 As Short
      Dim contLt As Short
      Dim Perc As Double
      Dim SomaLot As Double
      Dim Diferenca As Double
      Dim iMatr As Integer
      Dim iMatrHT As Integer
      Dim cRubrBase As Short
      Dim dVlrTotLot As Double
      Dim nInd As Short
      Dim VlrTotParLot As Double
      Dim vlrTotProv As Double
      Dim vlrTotDesc As Double
      Dim ContMov As Short
      Dim ContMovED As Short
      Dim SomaTotMov As Double
      Dim SomaTotMovED As Double 'Traz a soma dos valores (proventos ou descontos)
      Dim ValorMonetario As Double
      Dim ValorMonetarioReferencia As Double
      Dim Contador As Short
      Dim ContadorED As Short
      Dim ValorTotDividendo As Double
      Dim ValorTotDividendoED As Double
      Dim DiferencaValor As Double
      Dim DiferencaValorED As Double

      ' Each header (one person, folha and vigência) goes through both passes before the next
      ' header is read, so the second pass sums rows written for this header and for earlier ones.
      Do While Not dsethd.EOF

        '-----------------------------------------------------------------------------
        'Procura Rubricas
        '-----------------------------------------------------------------------------
        sMsg = "SELECT  FICHAFINANC_DETALHE.*,"
        ' Each detail row of the header comes with its rubric's split type and base rubric, plus
        ' the person's termination date and contract start used by types 3 and 4; rubrics whose
        ' split type is 0 are left out.
        sMsg = sMsg & " rubParticipaRateio, rubRateioRubrBase, pffDtRescisao, pfuDtInicioContrato "

        sMsg = sMsg & " FROM FICHAFINANC_DETALHE, RUBRICA, PESSOA_FIS_FUNC, PESSOA_FUNC"
        sMsg = sMsg & " WHERE finCodPessoa = " & dsethd.Fields("fihCodPessoa").Value
        sMsg = sMsg & " AND finDataCompet =  " & dsethd.Fields("fihDataCompet").Value
        sMsg = sMsg & " AND finTipoFolha =  '" & fSqlTexto(dsethd.Fields("fihTipoFolha").Value) & "'"
        sMsg = sMsg & " AND finTipoFolhaSecund =   '" & fSqlTexto(dsethd.Fields("fihTipoFolhaSecund").Value) & "'"
        sMsg = sMsg & " AND finDtInicVigencia =  " & CR77Lib.oLib.CR_FormatData(dsethd.Fields("fihDtInicVigencia").Value, CR77LibLogin.HSIS.BDClasse)
        sMsg = sMsg & " AND finCaracFolha =  " & dsethd.Fields("fihCaracFolha").Value
        sMsg = sMsg & " AND finCodigoRubrica = rubCodigoRubrica"
        sMsg = sMsg & " AND finCodPessoa = pffCodPessoa"
        sMsg = sMsg & " AND finCodPessoa = pfuCodPessoa"
        sMsg = sMsg & " AND rubParticipaRateio <> 0"

        'Ordena pra garantir que as Prov/Desc sejam vistas antes do Liquidas e também pra 
        'privilegiar os descontos com seus percentuais
        sMsg = sMsg & " ORDER BY finCodPessoa, rubPrioridade, rubParticipaRateio, rubCodigoRubrica ASC"

        sFechaRs(dset)
        dset = CR77LibLogin.HSIS.BDConexao.Execute(sMsg, , ADODB.CursorTypeEnum.adOpenForwardOnly)
        ' The person caches reset for each header, so the distribution arrays are fetched again at
        ' least once per header.
        iMatr = 0
        iMatrHT = 0

        ' First pass: rubrics of type 1, 3 and 4 are written here, while type 2 and the three
        ' total rubrics wait for the second pass because they are derived from these rows.
        Do While Not dset.EOF
          If dset.Fields("finCodigoRubrica").Value = codRubTotPro Then
            'Não executa nada. Vai para a proxima linha.
          ElseIf dset.Fields("finCodigoRubrica").Value = codRubTotDes Then
            'Não executa nada. Vai para a proxima linha.
          ElseIf dset.Fields("finCodigoRubrica").Value = codRubLiq Then
            'Não executa nada. Vai para a proxima linha.

            '----------------------------------------------------------------------------------------------------------------
            'Proventos/Descontos com rateio de acordo com o movimento
            '----------------------------------------------------------------------------------------------------------------
          ElseIf dset.Fields("rubParticipaRateio").Value = 1 Then

            ' Type 1 selects the movements of the same person, competence, folha and rubric; the
            ' start date is matched only when the header's tflTipoFolha is not 1.
            Sql = "SELECT * FROM MOVIMENTO WHERE movCodPessoa ="
            Sql = Sql & dset.Fields("finCodPessoa").Value
            Sql = Sql & " AND movDataCompetencia = " & dset.Fields("finDataCompet").Value
            Sql = Sql & " AND movTipoFolhaSecund = '" & fSqlTexto(dset.Fields("finTipoFolhaSecund").Value) & "'"
            If dsethd.Fields("tflTipoFolha").Value <> 1 Then
              Sql = Sql & " AND movDtInicVigencial = " & CR77Lib.oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, CR77LibLogin.HSIS.BDClasse)
            End If
            Sql = Sql & " AND movCodRubrica = " & dset.Fields("finCodigoRubrica").Value

            sFechaRs(dsetmov)
            dsetmov = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' The counters reset for each rubric, so a type-1 rubric splits only its own
            ' movements.
            ContMov = 0
            ContMovED = 0
            SomaTotMov = 0
            SomaTotMovED = 0

            ' With no movement, the whole reference and value go to the header's lotação, or to
            ' its GRPS code when iMetodoRateio is not 1.
            If dsetmov.EOF Then
              If iMetodoRateio = 1 Then
                iRet = fGravaRateio(dsethd.Fields("fihCodLotacao").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value))
              Else
                iRet = fGravaRateio(dsethd.Fields("fihCodGRPS").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value))
              End If

              If iRet = -1 Then
                fGeraRateioLotac = False
                GoTo HSIS_Erro
              End If

              GoTo Prox_Linha_Trab
            End If

            ' Counting walk: movements with a value are counted and summed by value in ContMovED
            ' and SomaTotMovED, and those with value zero by reference in ContMov and SomaTotMov;
            ' the counts later tell which row is the last of each group.
            Do While Not dsetmov.EOF
              'Verifica se o valor é Diferente de 0 e também se é Proventos ou Descontos
              If CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movValor").Value) <> 0 Then
                ContMovED = ContMovED + 1
                SomaTotMovED = SomaTotMovED + CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movValor").Value)
              Else
                ContMov = ContMov + 1
                SomaTotMov = SomaTotMov + CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").Value)
              End If
              dsetmov.MoveNext()
              VBLibrary.VB6Methods.DoEvents6()
            Loop

            Contador = 0
            ContadorED = 0
            ValorTotDividendo = 0
            ValorTotDividendoED = 0

            '-------------------------------------------------------------------------------------------
            'Movimento totalmente zerado
            If SomaTotMov <> 0 Then
              ' When the zero-value movements carry a reference, the value movements keep their
              ' own total and the reference movements share what is left of the detail value.
              ' Example: a detail of 1000 with one movement valued 300 and two with reference 10
              ' and 30 gives ValorMonetario 700 and ValorMonetarioReferencia 300.
              ValorMonetario = CR77Lib.oLib.CR_fTrunca(CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value) - SomaTotMovED, 2)
              ValorMonetarioReferencia = SomaTotMovED
            Else
              ' Without reference on the zero-value movements, the whole detail value is split
              ' among the value movements in proportion to movValor.
              ValorMonetario = 0
              ValorMonetarioReferencia = CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value)
            End If

            '------------------------------------------------------------------------------------------
            ' Caso: Existe pelo menos um com movimento e também 0
            ' 1ª Etapa: Buscar em qual lotação teve movimento igual a 0
            '-------------------------------------------------------------------------------------------

            Sql = "SELECT * FROM MOVIMENTO WHERE movCodPessoa ="
            ' The same movement query runs again because the counting walk consumed the recordset;
            ' since the counts come from that walk, both walks must see the same set of rows.
            Sql = Sql & dset.Fields("finCodPessoa").Value
            Sql = Sql & " AND movDataCompetencia = " & dset.Fields("finDataCompet").Value
            Sql = Sql & " AND movTipoFolhaSecund = '" & fSqlTexto(dset.Fields("finTipoFolhaSecund").Value) & "'"
            'Se o campo tflTipoFolha for <> 1 somente então entra o campo Data Inicio Vigencia
            If dsethd.Fields("tflTipoFolha").Value <> 1 Then
              Sql = Sql & " AND movDtInicVigencial = " & CR77Lib.oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, CR77LibLogin.HSIS.BDClasse)
            End If
            Sql = Sql & " AND movCodRubrica = " & dset.Fields("finCodigoRubrica").Value

            sFechaRs(dsetmov)
            dsetmov = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , ADODB.CursorTypeEnum.adOpenForwardOnly)

            'Ponto critico
            Do While Not dsetmov.EOF
              'Verificacao se é a última linha pois pega o resto da diferença
              'Buscar os valores que estão zerados
              If CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movValor").Value) = 0 Then
                Contador = Contador + 1

                'Caso seja o ultimo codigo
                If Contador = ContMov Then
                  ' The last reference movement takes the remainder, so the group adds up exactly
                  ' despite truncation. Continuing the example, reference 10 gets 700 × 10/40 =
                  ' 175.00 and the last one, reference 30, gets 700 − 175 = 525.00.
                  DiferencaValorED = CR77Lib.oLib.CR_fTrunca(ValorMonetario - ValorTotDividendo, 2) 'Pega a diferença do calculo - soma dos valores calculados = o resto
                  iRet = fGravaRateio(dsetmov.Fields("movCodLotacao").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").Value), DiferencaValorED)
                  If iRet = -1 Then
                    fGeraRateioLotac = False
                    GoTo HSIS_Erro
                  End If
                Else
                  ' Perc is this movement's share of the summed reference, and the truncation to
                  ' cents loses fractions that the last row recovers.
                  If SomaTotMov <> 0 Then
                    'Proporcionando a divisão dos valores
                    Perc = CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").Value) / SomaTotMov
                  Else
                    Perc = 0
                  End If

                  'rateio por Referência
                  DiferencaValorED = CR77Lib.oLib.CR_fTrunca(ValorMonetario * Perc, 2)
                  DiferencaValorED = CR77Lib.oLib.CR_fTrunca(DiferencaValorED, 2)
                  ValorTotDividendo = ValorTotDividendo + DiferencaValorED

                  iRet = fGravaRateio(dsetmov.Fields("movCodLotacao").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").Value), DiferencaValorED)
                  If iRet = -1 Then
                    fGeraRateioLotac = False
                    GoTo HSIS_Erro
                  End If
                End If
              Else
                ContadorED = ContadorED + 1

                'Caso seja o ultimo codigo e tenha valores
                If ContadorED = ContMovED Then
                  ' The last value movement takes ValorMonetarioReferencia minus what the others
                  ' received; in the example the single movement valued 300 is also the last and
                  ' receives 300.00.
                  DiferencaValorED = CR77Lib.oLib.CR_fTrunca(ValorMonetarioReferencia - ValorTotDividendoED, 2) 'Pega a diferença do calculo - soma dos valores calculados = o resto
                  iRet = fGravaRateio(dsetmov.Fields("movCodLotacao").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").Value), DiferencaValorED)
                  If iRet = -1 Then
                    fGeraRateioLotac = False
                    GoTo HSIS_Erro
                  End If
                Else
                  ' Perc is this movement's share of the summed values. Example: movements valued
                  ' 200 and 600 on a detail of 1000 with no reference rows give 1000 × 200/800 =
                  ' 250.00 to the first and 1000 − 250 = 750.00 to the last.
                  If SomaTotMovED <> 0 Then
                    'Proporcionando a divisão dos valores
                    Perc = CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movValor").Value) / SomaTotMovED
                  Else
                    Perc = 0
                  End If

                  'rateio por Valor
                  DiferencaValorED = CR77Lib.oLib.CR_fTrunca(ValorMonetarioReferencia * Perc, 2)
                  DiferencaValorED = CR77Lib.oLib.CR_fTrunca(DiferencaValorED, 2)
                  ValorTotDividendoED = ValorTotDividendoED + DiferencaValorED

                  iRet = fGravaRateio(dsetmov.Fields("movCodLotacao").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").Value), DiferencaValorED)
                  If iRet = -1 Then
                    fGeraRateioLotac = False
                    GoTo HSIS_Erro
                  End If
                End If
              End If
              dsetmov.MoveNext()
              VBLibrary.VB6Methods.DoEvents6()
            Loop

            '--------------------------------------------------------------------------
            'Fim ponto critico
            '--------------------------------------------------------------------

            '----------------------------------------------------------------------------------------------------------------
            'Proventos/Descontos com rateio de acordo com o GPS - Parte Liquida.
            '----------------------------------------------------------------------------------------------------------------
          ElseIf dset.Fields("rubParticipaRateio").Value = 3 Then
            ' Type 3 fetches the distribution arrays once per person within the header, and later
            ' type-3 rubrics of the same person reuse them.
            If dset.Fields("finCodPessoa").Value <> iMatr Then
              iMatr = dset.Fields("finCodPessoa").Value

              'Data Final
              dtFimAux = dtFim
              ' The end date is cut to the termination date only when that date falls inside the
              ' competence month; the "yyyy/mm/dd" strings compare in date order, which dd/mm/yyyy
              ' strings would not.
              If Not IsDBNull(dset.Fields("pffDtRescisao").Value) Then
                If VBLibrary.VB6Methods.Format6(dset.Fields("pffDtRescisao").Value, "yyyy/mm/dd", 0, 0) <= VBLibrary.VB6Methods.Format6(dtFim, "yyyy/mm/dd", 0, 0) And VBLibrary.VB6Methods.Format6(dset.Fields("pffDtRescisao").Value, "yyyy/mm/dd", 0, 0) >= VBLibrary.VB6Methods.Format6(dtInicio, "yyyy/mm/dd", 0, 0) Then
                  dtFimAux = dset.Fields("pffDtRescisao").Value
                End If
              End If

              If iMetodoRateio = 1 Then
                ' The lookup is by lotação when iMetodoRateio is 1 and by GRPS otherwise; a zero
                ' result aborts the run with False, and the loop below reads vtCodLotGps and
                ' vtPerc.
                iRet = fBuscaCodLotCompet(iMatr, dtInicio, dtFimAux)
              Else 'Buscar pelo GPS
                iRet = fBuscaCodGPSCompet(iMatr, dtInicio, dtFimAux)
              End If
              If iRet = 0 Then
                fGeraRateioLotac = False
                GoTo HSIS_Erro
              End If
            End If

            'Coloca valor de movimento e Ocorrência a zero
            ContMov = 0
            ContMovED = 0
            SomaTotMov = 0
            SomaTotMovED = 0

            ' A single entry means no split, and the full amounts go to the header's own lotação
            ' or GRPS code rather than to the array entry.
            If VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGps, 1) = 1 Then
              If iMetodoRateio = 1 Then
                iRet = fGravaRateio(dsethd.Fields("fihCodLotacao").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value))
              Else
                iRet = fGravaRateio(dsethd.Fields("fihCodGRPS").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value))
              End If

              If iRet = -1 Then
                fGeraRateioLotac = False
                GoTo HSIS_Erro
              End If

              GoTo Prox_Linha_Trab
            End If

            ' These are the running totals of what the entries before the last received; the last
            ' entry gets the detail amounts minus these totals.
            ValorTotDividendo = 0
            ValorTotDividendoED = 0

            ' SomaTotMovED and DiferencaValorED carry the monetary
            ' value, while SomaTotMov and DiferencaValor carry the reference. fGravaRateio takes
            ' the reference third and the monetary value fourth.
            SomaTotMovED = CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value)
            SomaTotMov = CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value)

            ' The value and the reference are split with the same shares: every entry but the last
            ' gets its share truncated to cents, and the last takes the remainder. For example,
            ' 100.00 split in thirds gives 33.33, 33.33 and 100 − 66.66 = 33.34. Entries start at
            ' index 1, so an empty array writes nothing for the rubric.
            For Cont = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGps, 1)

              If Cont = VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGps, 1) Then
                DiferencaValorED = CR77Lib.oLib.CR_fTrunca(SomaTotMovED - ValorTotDividendoED, 2)
                DiferencaValor = CR77Lib.oLib.CR_fTrunca(SomaTotMov - ValorTotDividendo, 2)

                iRet = fGravaRateio(vtCodLotGps(Cont), dset.Fields("finCodigoRubrica").Value, DiferencaValor, DiferencaValorED)
                If iRet = -1 Then
                  fGeraRateioLotac = False
                  GoTo HSIS_Erro
                End If
              Else
                'Rateio Monetário
                DiferencaValorED = CR77Lib.oLib.CR_fTrunca(SomaTotMovED * vtPerc(Cont), 2)
                DiferencaValorED = CR77Lib.oLib.CR_fTrunca(DiferencaValorED, 2)
                ValorTotDividendoED = ValorTotDividendoED + DiferencaValorED

                'Rateio Referência
                DiferencaValor = CR77Lib.oLib.CR_fTrunca(SomaTotMov * vtPerc(Cont), 2)
                DiferencaValor = CR77Lib.oLib.CR_fTrunca(DiferencaValor, 2)
                ValorTotDividendo = ValorTotDividendo + DiferencaValor

                iRet = fGravaRateio(vtCodLotGps(Cont), dset.Fields("finCodigoRubrica").Value, DiferencaValor, DiferencaValorED)
                If iRet = -1 Then
                  fGeraRateioLotac = False
                  GoTo HSIS_Erro
                End If
              End If
            Next

            '----------------------------------------------------------------------------------------------------------------
            'Proventos/Descontos com rateio de acordo com o movimento - Hora Trabalho
            '----------------------------------------------------------------------------------------------------------------
          ElseIf dset.Fields("rubParticipaRateio").Value = 4 Then
            ' Type 4 follows the type 3 flow but caches in iMatrHT and looks up over the whole
            ' contract, from pfuDtInicioContrato to the end date, reading vtCodLotGpsHT and
            ' vtPercHT.
            If dset.Fields("finCodPessoa").Value <> iMatrHT Then
              iMatrHT = dset.Fields("finCodPessoa").Value

              'Data Final
              dtFimAux = dtFim
              If Not IsDBNull(dset.Fields("pffDtRescisao").Value) Then
                If VBLibrary.VB6Methods.Format6(dset.Fields("pffDtRescisao").Value, "yyyy/mm/dd", 0, 0) <= VBLibrary.VB6Methods.Format6(dtFim, "yyyy/mm/dd", 0, 0) And VBLibrary.VB6Methods.Format6(dset.Fields("pffDtRescisao").Value, "yyyy/mm/dd", 0, 0) >= VBLibrary.VB6Methods.Format6(dtInicio, "yyyy/mm/dd", 0, 0) Then
                  dtFimAux = dset.Fields("pffDtRescisao").Value
                End If
              End If

              If iMetodoRateio = 1 Then
                iRet = fBuscaCodLotTotal(iMatrHT, dset.Fields("pfuDtInicioContrato").Value, dtFimAux)
                ' The jump leaves the result unset, and it is still False at this point.
                If iRet = 0 Then
                  GoTo HSIS_Erro
                End If
              Else 'Buscar pelo GPS
                iRet = fBuscaCodGPSTotal(iMatrHT, dset.Fields("pfuDtInicioContrato").Value, dtFimAux)
                If iRet = 0 Then
                  GoTo HSIS_Erro
                End If
              End If
            End If

            'Coloca valor de movimento e Ocorrência a zero
            ContMov = 0
            ContMovED = 0
            SomaTotMov = 0
            SomaTotMovED = 0

            ' A single entry means no split, and the full amounts go to the header's own lotação
            ' or GRPS code.
            If VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHT, 1) = 1 Then
              If iMetodoRateio = 1 Then
                iRet = fGravaRateio(dsethd.Fields("fihCodLotacao").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value))
              Else
                iRet = fGravaRateio(dsethd.Fields("fihCodGRPS").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value))
              End If

              If iRet = -1 Then
                GoTo HSIS_Erro
              End If

              GoTo Prox_Linha_Trab
            End If

            ValorTotDividendo = 0
            ValorTotDividendoED = 0

            SomaTotMovED = CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value)
            SomaTotMov = CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value)

            ' Each share passes through the "##0.00" format before being truncated, unlike the
            ' plain truncation of type 3, and the last entry still takes the exact remainder of
            ' both the value and the reference.
            For Cont = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHT, 1)
              If Cont = VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHT, 1) Then
                DiferencaValorED = CDbl(VBLibrary.VB6Methods.Format6(SomaTotMovED - ValorTotDividendoED, "##0.00", 0, 0))
                DiferencaValor = CDbl(VBLibrary.VB6Methods.Format6(SomaTotMov - ValorTotDividendo, "##0.00", 0, 0))

                iRet = fGravaRateio(vtCodLotGpsHT(Cont), dset.Fields("finCodigoRubrica").Value, DiferencaValor, DiferencaValorED)
                If iRet = -1 Then
                  GoTo HSIS_Erro
                End If
              Else
                'Rateio monetário
                'Monta o valor a ser rateado para cada lotação
                DiferencaValorED = CDbl(VBLibrary.VB6Methods.Format6(SomaTotMovED * vtPercHT(Cont), "##0.00", 0, 0))
                DiferencaValorED = CR77Lib.oLib.CR_fTrunca(DiferencaValorED, 2)
                ValorTotDividendoED = ValorTotDividendoED + DiferencaValorED

                'Rateio referência
                'Monta o valor a ser rateado para cada lotação
                DiferencaValor = CDbl(VBLibrary.VB6Methods.Format6(SomaTotMov * vtPercHT(Cont), "##0.00", 0, 0))
                DiferencaValor = CR77Lib.oLib.CR_fTrunca(DiferencaValor, 2)
                ValorTotDividendo = ValorTotDividendo + DiferencaValor

                iRet = fGravaRateio(vtCodLotGpsHT(Cont), dset.Fields("finCodigoRubrica").Value, DiferencaValor, DiferencaValorED)
                If iRet = -1 Then
                  GoTo HSIS_Erro
                End If
              End If
            Next

            'Fim Inclusão hora trabalho
          End If

' Every first-pass branch, including the early single-destination cases, continues here to advance
' to the next detail row.
Prox_Linha_Trab:
          dset.MoveNext()
          VBLibrary.VB6Methods.DoEvents6()
        Loop
        ' The recordset is closed and then reopened because the second pass walks the same detail
        ' rows again from the start.
        If dset IsNot Nothing Then dset.Close()
        dset = Nothing

        '--------------------------------------------------------------------------
        'Rateia para as linhas de totalização
        '--------------------------------------------------------------------------
        dset = CR77LibLogin.HSIS.BDConexao.Execute(sMsg, , ADODB.CursorTypeEnum.adOpenForwardOnly)
        ' sMsg still holds the detail query, because the first pass built its movement queries in
        ' Sql; resetting the keys forces a fresh lotação lookup on the first handled row.
        iMatr = 0
        cRubrBase = 0

        ' Second pass: type-2 rubrics are split in proportion to the lotação totals of their base
        ' rubric, and the three total rubrics are rebuilt for each lotação.
        Do While Not dset.EOF
          If dset.Fields("rubParticipaRateio").Value = 2 Or dset.Fields("finCodigoRubrica").Value = codRubTotPro _
            Or dset.Fields("finCodigoRubrica").Value = codRubTotDes Or dset.Fields("finCodigoRubrica").Value = codRubLiq Then

            ' The lotação list is rebuilt only when the person or the base rubric differs from the
            ' previous handled row; otherwise tbLotac, tbTotParLot, VlrTotParLot and nInd from the
            ' last lookup are reused.
            If dset.Fields("finCodPessoa").Value <> iMatr Or dset.Fields("rubRateioRubrBase").Value <> cRubrBase Then
              iMatr = dset.Fields("finCodPessoa").Value
              cRubrBase = dset.Fields("rubRateioRubrBase").Value

              ' For each lotação this sums the already-written values of the rubrics that feed the
              ' base, each scaled by basFatorMultipl / basFatorDivisao, limited to this header's
              ' folha, vigência and characteristic.
              Sql = "SELECT rtlCodLotacao, "
              If CR77LibLogin.HSIS.BDClasse = 4 Then 'Caso SQL server, converte campo char para Double
                Sql = Sql & " Sum(Cast(rtlValorMonetario as double) * basFatorMultipl / basFatorDivisao) AS VLR"
              Else
                Sql = Sql & " Sum(rtlValorMonetario * basFatorMultipl / basFatorDivisao) AS VLR"
              End If
              Sql = Sql & " FROM RATEIO_LOTAC, BASE"
              Sql = Sql & " WHERE rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
              Sql = Sql & " AND rtlCodigoRubrica = basCodigoRubricaIncid"
              Sql = Sql & " AND basCodigoRubricaBase = " & dset.Fields("rubRateioRubrBase").Value
              Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
              Sql = Sql & " AND rtlTipoFolha = '" & fSqlTexto(dset.Fields("finTipoFolha").Value) & "'"
              Sql = Sql & " AND rtlTipoFolhaSecund = '" & fSqlTexto(dset.Fields("finTipoFolhaSecund").Value) & "'"
              Sql = Sql & " AND rtlDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, CR77LibLogin.HSIS.BDClasse)
              Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").Value

              Sql = Sql & " GROUP BY rtlCodLotacao"
              Sql = Sql & " ORDER BY rtlCodLotacao"
              dVlrTotLot = 0
              sFechaRs(dsetmvc)
              dsetmvc = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , ADODB.CursorTypeEnum.adOpenForwardOnly)

              ' When this folha has nothing, the base is summed over every folha of the competence
              ' flagged tflFolhaConsolidadora = 1, without the folha, vigência or characteristic
              ' filters.
              If dsetmvc.EOF Then
                Sql = "SELECT rtlCodLotacao, "
                If CR77LibLogin.HSIS.BDClasse = 4 Then 'Caso SQL server, converte campo char para Double
                  Sql = Sql & "Sum(Cast(rtlValorMonetario as double) * basFatorMultipl / basFatorDivisao) AS VLR"
                Else
                  Sql = Sql & "Sum(rtlValorMonetario * basFatorMultipl / basFatorDivisao) AS VLR"
                End If
                Sql = Sql & " FROM RATEIO_LOTAC, BASE, TIPOFOLHA"
                Sql = Sql & " WHERE rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
                Sql = Sql & " AND rtlCodigoRubrica = basCodigoRubricaIncid"
                Sql = Sql & " AND basCodigoRubricaBase = " & dset.Fields("rubRateioRubrBase").Value
                Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
                Sql = Sql & " AND rtlTipoFolhaSecund = tflCodFolha"
                Sql = Sql & " AND tflFolhaConsolidadora = 1"

                Sql = Sql & " GROUP BY rtlCodLotacao"
                Sql = Sql & " ORDER BY rtlCodLotacao"
                dVlrTotLot = 0

                sFechaRs(dsetmvc)
                dsetmvc = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , ADODB.CursorTypeEnum.adOpenForwardOnly)
              End If

              ' tbLotac and tbTotParLot grow in step from index 1 to nInd in lotação order, and
              ' VlrTotParLot is their total, used as the denominator of each share.
              nInd = 0
              VlrTotParLot = 0
              Do While Not dsetmvc.EOF
                nInd = nInd + 1
                ReDim Preserve tbTotParLot(nInd)
                ReDim Preserve tbLotac(nInd)
                tbLotac(nInd) = dsetmvc.Fields("rtlCodLotacao").Value
                dVlrTotLot = CR77Lib.oLib.CR_fFormataValor(0 & dsetmvc.Fields("VLR").Value)
                tbTotParLot(nInd) = dVlrTotLot
                VlrTotParLot = VlrTotParLot + dVlrTotLot

                dsetmvc.MoveNext()
                VBLibrary.VB6Methods.DoEvents6()
              Loop
            End If

            ' When no lotação is found, the row is written whole to the header's lotação or GRPS
            ' code, for total rubrics as well as type 2.
            If nInd = 0 Then
              If iMetodoRateio = 1 Then
                iRet = fGravaRateio(dsethd.Fields("fihCodLotacao").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value))
              Else
                iRet = fGravaRateio(dsethd.Fields("fihCodGRPS").Value, dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value))
              End If
              If iRet = -1 Then
                fGeraRateioLotac = False
                GoTo HSIS_Erro
              End If
              GoTo Prox_Linha_Tot
            End If

            Cont1 = 0
            SomaLot = 0

            ' Cont1 advances together with contLt, so both point at the same lotação.
            For contLt = 1 To nInd
              Cont1 = Cont1 + 1
              If dset.Fields("finCodigoRubrica").Value = codRubTotPro Or dset.Fields("finCodigoRubrica").Value = codRubTotDes Or dset.Fields("finCodigoRubrica").Value = codRubLiq Then

                ' TotProv and Liquido both need the lotação's sum of 'P' rubrics already written
                ' for this company, filial, person and folha; TotProv writes that sum as its value
                ' with reference 0, and Liquido keeps it in vlrTotProv.
                If dset.Fields("finCodigoRubrica").Value = codRubTotPro Or dset.Fields("finCodigoRubrica").Value = codRubLiq Then
                  If CR77LibLogin.HSIS.BDClasse = 4 Then 'Caso SQL server, converte campo char para Double
                    Sql = "SELECT Sum(Cast(rtlValorMonetario as double)) AS VLR"
                  Else
                    Sql = "SELECT Sum(rtlValorMonetario) AS VLR"
                  End If
                  Sql = Sql & " FROM RATEIO_LOTAC, RUBRICA"
                  Sql = Sql & " WHERE rtlCodEmpresa = '" & fSqlTexto(sCodEmpresaProc) & "'"
                  Sql = Sql & " AND rtlCodigoRubrica = rubCodigoRubrica"
                  Sql = Sql & " AND rtlNroFilial = " & dsethd.Fields("fihNroFilial").Value
                  Sql = Sql & " AND rtlCodLotacao = '" & fSqlTexto(tbLotac(Cont1)) & "'"
                  Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
                  Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
                  Sql = Sql & " AND rtlTipoFolha = '" & fSqlTexto(dset.Fields("finTipoFolha").Value) & "'"
                  Sql = Sql & " AND rtlTipoFolhaSecund = '" & fSqlTexto(dset.Fields("finTipoFolhaSecund").Value) & "'"
                  Sql = Sql & " AND rtlDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, CR77LibLogin.HSIS.BDClasse)
                  Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").Value
                  Sql = Sql & " AND rubTipo = 'P'"

                  sFechaRs(dsetmvl)
                  dsetmvl = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , ADODB.CursorTypeEnum.adOpenForwardOnly)
                  dVlrTotLot = 0
                  If Not dsetmvl.EOF Then
                    dVlrTotLot = CR77Lib.oLib.CR_fFormataValor(0 & dsetmvl.Fields("VLR").Value)
                  End If

                  If dset.Fields("finCodigoRubrica").Value = codRubTotPro Then
                    iRet = fGravaRateio(tbLotac(Cont1), dset.Fields("finCodigoRubrica").Value, 0, dVlrTotLot)
                    If iRet = -1 Then
                      fGeraRateioLotac = False
                      GoTo HSIS_Erro
                    End If
                  Else
                    vlrTotProv = dVlrTotLot
                  End If
                End If

                ' In the same way, TotDesc and Liquido sum the 'D' rubrics; for Liquido this block
                ' must follow the 'P' block so that both sums are set before the net below.
                If dset.Fields("finCodigoRubrica").Value = codRubTotDes Or dset.Fields("finCodigoRubrica").Value = codRubLiq Then
                  If CR77LibLogin.HSIS.BDClasse = 4 Then 'Caso SQL server, converte campo char para Double
                    Sql = "SELECT Sum(Cast(rtlValorMonetario as double)) AS VLR"
                  Else
                    Sql = "SELECT Sum(rtlValorMonetario) AS VLR"
                  End If

                  Sql = Sql & " FROM RATEIO_LOTAC, RUBRICA"
                  Sql = Sql & " WHERE rtlCodEmpresa = '" & fSqlTexto(sCodEmpresaProc) & "'"
                  Sql = Sql & " AND rtlCodigoRubrica = rubCodigoRubrica"
                  Sql = Sql & " AND rtlNroFilial = " & dsethd.Fields("fihNroFilial").Value
                  Sql = Sql & " AND rtlCodLotacao = '" & fSqlTexto(tbLotac(Cont1)) & "'"
                  Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
                  Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
                  Sql = Sql & " AND rtlTipoFolha = '" & fSqlTexto(dset.Fields("finTipoFolha").Value) & "'"
                  Sql = Sql & " AND rtlTipoFolhaSecund = '" & fSqlTexto(dset.Fields("finTipoFolhaSecund").Value) & "'"
                  Sql = Sql & " AND rtlDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, CR77LibLogin.HSIS.BDClasse)
                  Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").Value
                  Sql = Sql & " AND rubTipo = 'D'"

                  sFechaRs(dsetmvl)
                  dsetmvl = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , ADODB.CursorTypeEnum.adOpenForwardOnly)
                  dVlrTotLot = 0
                  If Not dsetmvl.EOF Then
                    dVlrTotLot = CR77Lib.oLib.CR_fFormataValor(0 & dsetmvl.Fields("VLR").Value)
                  End If

                  If dset.Fields("finCodigoRubrica").Value = codRubTotDes Then
                    iRet = fGravaRateio(tbLotac(Cont1), dset.Fields("finCodigoRubrica").Value, 0, dVlrTotLot)
                    If iRet = -1 Then
                      fGeraRateioLotac = False
                      GoTo HSIS_Erro
                    End If
                  Else
                    vlrTotDesc = dVlrTotLot
                  End If
                End If

                ' The net per lotação is provento minus desconto truncated to cents and floored at
                ' zero; for example, 1200.00 − 1500.00 is written as 0.
                If dset.Fields("finCodigoRubrica").Value = codRubLiq Then
                  dVlrTotLot = CR77Lib.oLib.CR_fTrunca(vlrTotProv - vlrTotDesc, 2)
                  If dVlrTotLot < 0 Then
                    dVlrTotLot = 0
                  End If

                  iRet = fGravaRateio(tbLotac(Cont1), dset.Fields("finCodigoRubrica").Value, 0, dVlrTotLot)
                  If iRet = -1 Then
                    fGeraRateioLotac = False
                    GoTo HSIS_Erro
                  End If
                End If

              Else 'Rubrica de provento ou desconto

                ' A type-2 value is split by each lotação's share of the base total, the reference
                ' is written unchanged on every lotação, and the last lotação gets the remainder.
                ' Example: a value of 500 with base totals 200 and 300 gives 200.00, then 500 −
                ' 200 = 300.00.
                If Cont1 = nInd Then 'Caso seja o ultimo codigo
                  Diferenca = CR77Lib.oLib.CR_fTrunca(CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value) - SomaLot, 2) 'Pega a diferença do calculo - soma dos valores calculados = o resto
                  iRet = fGravaRateio(tbLotac(Cont1), dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), Diferenca)
                  If iRet = -1 Then
                    fGeraRateioLotac = False
                    GoTo HSIS_Erro
                  End If
                Else
                  'Proporcionando a divisão dos valores
                  If VlrTotParLot <> 0 Then
                    ' A zero base total gives a zero share to every lotação but the last, so the
                    ' last one receives the whole value.
                    Perc = tbTotParLot(Cont1) / VlrTotParLot
                  Else
                    Perc = 0
                  End If

                  'Monta o valor a ser rateado para cada lotação
                  Diferenca = CR77Lib.oLib.CR_fTrunca(CR77Lib.oLib.CR_fFormataValor(0 & dset.Fields("finValorMonetario").Value) * Perc, 2)
                  Diferenca = CR77Lib.oLib.CR_fTrunca(Diferenca, 2)
                  SomaLot = SomaLot + Diferenca

                  iRet = fGravaRateio(tbLotac(Cont1), dset.Fields("finCodigoRubrica").Value, CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value), Diferenca)
                  If iRet = -1 Then
                    fGeraRateioLotac = False
                    GoTo HSIS_Erro
                  End If
                End If
              End If
            Next
          End If
' Rows that are neither type 2 nor a total, and rows with no lotação found, continue here.
Prox_Linha_Tot:
          dset.MoveNext()
          VBLibrary.VB6Methods.DoEvents6()
        Loop
        '--------------------------------------------------------------------------
        'Fim Totalizações
        '--------------------------------------------------------------------------

        i = i + 1
        ' i counts finished headers and i × X is the percentage shown, so with X = 25 the third
        ' header shows 75.
        iRet = CR77LibView.CR_fSetProgresso("Cálculo do Rateio Lotação...", 1, "Processando...", "Empresa: " & sCodEmpresaProc, i * X)
        dsethd.MoveNext()
        VBLibrary.VB6Methods.DoEvents6()

      Loop
      '----------------------------------------------------------------------------------------------
      'Verifica se tem mais de uma empresa, se tiver não deve sair do loop, caso contrário sai
      '----------------------------------------------------------------------------------------------
      If iCtEmpProc < VBLibrary.VB6ArrayMethods.UBound6(vEmpresaProc, 1) Then
        ' When more companies remain, the bar is reset and the outer loop starts the next company
        ' with a fresh header count.
        CR77Lib.CR_sResetProgresso()
      Else
        Exit Do
      End If
    Loop
    'FINALIZAÇÃO DO RATEIO
    '------------------------------------------------------------------------------------------------
    fGeraRateioLotac = True
' Shared cleanup for success and every abort closes all recordsets, resets progress and restores
' the mouse pointer, while the result keeps whatever was set before the jump.
HSIS_Erro:
    sFechaRs(dsetmvl)
    sFechaRs(dsetmvc)
    sFechaRs(dsetmov)
    sFechaRs(dset)
    sFechaRs(dsethd)
    CR77Lib.CR_sResetProgresso()
    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    Exit Function

L_ERR:
    ' CR_TrataErros decides the outcome: 4 retries the failing statement, 5 continues with the
    ' next one, and any other value ends the run with False through the cleanup.
    iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Cálculo Rateio Lotação")
    Select Case iRet
      Case 4
        Resume
      Case 5
        Resume Next
    End Select

    fGeraRateioLotac = False
    Resume HSIS_Erro
    Resume

  End Function

  ''' <summary>
  ''' Doubles single quotes so the value can sit inside a quoted SQL literal, turning d'agua into
  ''' d''agua; concatenating with "" makes the value a string before the replace.
  ''' </summary>
  Private Function fSqlTexto(ByVal vValor As Object) As String
    Return Replace("" & vValor, "'", "''")
  End Function

  ''' <summary>
  ''' Closes only a recordset that exists and is open, so it can be called before the first open and
  ''' again during cleanup.
  ''' </summary>
  Private Sub sFechaRs(ByVal rs As ADODB.Recordset)
    If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
  End Sub

End Class
