' Generates payroll accounting entries in two phases for the chosen competence and plan of
' accounts. It first validates the screen and collects the marked payroll sheets from grCot into
' the form-level vectors vtCodFolha, vtDtInicVigencia, vtDtFimVigencia, vtTpFol and vtCaracFolha.
' Phase 1 runs one grouped query, chosen by opContbl, over payroll records, lotation allocation or
' project allocation. It splits each row's value by cost-map participation and by subgroup account
' percentages, and buffers the results as working entries through oCtTrab. Phase 2 walks the
' plan's account structure, sums the working table per organizational characteristic and writes
' accounting entries through oLcCont. When opGeracao(0) is not selected, it then prints a report,
' and it writes an audit record at the end.
Partial Class f77GeraContabilizacao
  Inherits VBLibrary.VB6Form

  ''' <summary>
  ''' Runs every validation before it touches any table, so an early Exit Sub changes nothing. Once
  ''' processing starts, aborts jump to Finaliza, and runtime errors go to ErrorHandler.
  ''' </summary>
  Private Sub cmdGeraCtbl_Click() Handles cmdGeraCtbl.Click

    '------------------------------------------------------------
    Dim rVlrTransf As Double, sPerc As Double, rVlrAcumTransf As Double, rValor As Double, rPercAcum As Double
    ' vlVlr and vlVlrRef hold the current query row's summed monetary and reference values. The
    ' declaration line above holds the two pairs of accumulators, sPerc/rVlrAcumTransf and
    ' rPercAcum/rValor, that spread those values without losing cents.
    Dim vlVlr As Double, vlVlrRef As Double
    ' Progress increment per account in phase 2, set to 100 divided by the number of accounts
    ' found.
    Dim fCRtoGrid As Single
    ' Last-seen values that avoid repeated lookups. lLastCodPessoa starts at 0, so the first row
    ' triggers the per-person work unless its person code is 0.
    Dim iLastCodHist As Short, lLastCodPessoa As Integer
    ' iLastComplHist caches the last complement code so fGetDescrComplHist runs only when the code
    ' changes between accounts.
    Dim sDescrComplHist As String = "", iLastComplHist As Short
    Dim wFormCCu As String = ""
    ' sCodContaCta and sCodCCustoCta receive the print masks built from the edit masks and are
    ' passed to the report.
    Dim sMascEdicaoCtaEstrutMestra As String = "", sCodContaCta As String = ""
    Dim sMascEdicaoCCusto As String = "", sCodCCustoCta As String = "", sTxTmp As String = ""
    Dim sMascEdicao As String = "", sMascEdicaoAux As String = "", sCCustoAux As String = ""
    Dim iPos As Short
    ' Year and month split from lsDtCompet; they are later shifted back one month to build
    ' compet_ant.
    Dim iAnoAtual As Short, iMesAtual As Short, iUltimoDiaMes As Short
    Dim lNroCtasEstrutPsq As Integer
    Dim sRecebTransf As String = ""
    Dim sTextoSqlAux As String = "", sTextoSql As String = ""

    'Filial do C.Custo Mestra (retorno da verificação de transferências)
    Dim iFilialCCustoMestra As Short

    'Var. aux. para validação do Centro de Resultado (do MAPA) e Grupo informado
    Dim sParmentCCusto As String = "", dCodCCustoAux As String = ""

    '--- Var. aux. para gravação dos lanctos. contábeis (contas debito e a crédito)
    Dim sCodHistoricoPsq As String = "", sComplHist As String = ""
    ' sCodCPF is filled only for CST0053. sParamFilial receives branch parameter 1006 for the
    ' customizations that replace the entry's branch.
    Dim sCodCPF As String = "", sParamFilial As String = ""

    '--- Demais Vars.
    Dim iGrupoContab As Short

    ' Area lookup results used only for CST0068, starting from the support cost center.
    Dim sLotacaoArea As String = "", sArea As String = "", sSecao As String = ""

    ' Set only inside the customization block below; for other customizations it stays 0.
    Dim iFilial As Short 'Filial a processar
    ' iControleTot is the number of data rows in grCot. iControle counts the marked sheets and
    ' becomes the upper bound of the sheet vectors.
    Dim iControleTot As Integer, iContr As Short, iControl As Short, iControle As Short
    ' iRetFunc is reused for message answers and function returns. iRetAux keeps the last fPsqFF
    ' result and is checked on every subgroup pass, not only when the person changes.
    Dim iRetFunc As Short, iRetAux As Short
    ' Holds a sheet code or grid text while the warning messages are built.
    Dim sAuxProcessar As String = ""
    ' Decides whether an entry takes its branch, lotation and cost center from the query row
    ' (True) or from iNroFilialGer, sCodLotacGer and sCodCCustoGer (False).
    Dim bOkProc As Boolean
    ' Counts working entries saved in phase 1, and is later reused as the account counter for
    ' phase 2 progress.
    Dim iContador As Integer

    '--- Dados da barra de progresso
    Dim sTitAtual1 As String, iTotal As Short, sTitAtual2 As String, sCodAtual As String, lContador As Short

    ' From here on, any runtime error is sent to ErrorHandler, which may retry, skip or end at
    ' Finaliza.
    On Error GoTo ErrorHandler

    ' When FolhaAberta is set, the user is asked to confirm; answering Yes cancels the generation.
    If FolhaAberta Then
      iRetFunc = oErr.CR_Msg(743, vbCritical + vbYesNo, "Crítica")
      If iRetFunc = vbYes Then Exit Sub
    End If

    '--- Verifica se Existem Atividades Não realizadas...
    If Not oModObj.CR_f77VerifAtivExecutada(HSIS.CodEmpresa, llCompetencia, 0, 10) Then
      ' Raised when CR_f77VerifAtivExecutada reports pending activities for the competence;
      ' generation stops.
      MsgBox6("Existem atividades previstas para dias anteriores não realizadas! Verifique.", vbCritical + vbOKOnly, "Controle de Atividades")
      ' Resets the pointer on the form itself, since the hourglass is not yet set at this point.
      Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
      Exit Sub
    End If

    ' A main plan must be chosen; the focus moves to the matching picker button so the user can
    ' fill it.
    If Trim(txTpPlano.Text) = "" Then
      iRetFunc = oErr.CR_Msg(24, vbCritical, "Crítica")
      Me.cmdPLst(0).SetFocus()
      Exit Sub
    End If

    ' The grouping description must also be filled before anything runs.
    If Trim(txDenomGrupo.Text) = "" Then
      iRetFunc = oErr.CR_Msg(24, vbCritical, "Crítica")
      Me.cmdPLst(1).SetFocus()
      Exit Sub
    End If

    ' Any option other than opGeracao(0) also needs an auxiliary plan, which must differ from the
    ' main one.
    If Not opGeracao(0).Value Then
      If Trim(txTpPlanoAux.Text) = "" Then
        iRetFunc = oErr.CR_Msg(24, vbCritical, "Crítica")
        Me.cmdPLst(2).SetFocus()
        Exit Sub
      End If
      ' The main and auxiliary plans cannot be the same plan.
      If vrTpPlano = vrTpPlanoAux Then
        iRetFunc = oErr.CR_Msg(379, vbCritical, "Crítica")
        Me.cmdPLst(2).SetFocus()
        Exit Sub
      End If
      ' The question asks whether to cancel, so Yes aborts and No continues.
      sTxTmp = "Você confirma o Plano de Contas Principal e Auxiliar escolhidos?"
      sTxTmp = sTxTmp & " Você deseja cancelar e revisar as definições?"
      iRetFunc = MsgBox6(sTxTmp, vbCritical + vbYesNo, "Crítica")
      If iRetFunc = vbYes Then Exit Sub
    End If

    ' Only CST0022 requires the group field; it later restricts cost centers through
    ' CST_CENTRO_CUSTO_GRUPO.
    If CTLib.P_CstGlb = "CST0022" And Trim(txGrupo.Text) = "" Then
      iRetFunc = oErr.CR_Msg(24, vbCritical, "Crítica")
      Me.cmdPLst(3).SetFocus()
      Exit Sub
    End If

    ' fVerVincLot returns -1 to stop at once and 0 when some lotation has no cost center link,
    ' which asks the user. Any other value continues silently.
    iRetFunc = fVerVincLot()
    Select Case iRetFunc
      Case -1 ' não vincula
        Exit Sub
      Case 0
        sTxTmp = "Há Lotação sem vinculação com Centro de Custo."
        sTxTmp = sTxTmp & " Você deseja cancelar e revisar as vinculações?"
        iRetFunc = MsgBox6(sTxTmp, vbCritical + vbYesNo, "Crítica")
        ' Yes cancels so the user can review the links; No continues with the unlinked lotations.
        If iRetFunc = vbYes Then Exit Sub
    End Select

    '--- Se existe ao menos 1 Folha Finan. Marcada...
    iControleTot = grCot.Rows - 1
    ' First pass only counts rows whose column 2 shows picOk, so the vectors can be sized before
    ' they are filled.
    iControle = 0
    For iControl = 1 To iControleTot
      grCot.Row = iControl
      grCot.Col = 2
      If grCot.CellPicture Is picOk.Picture Then
        iControle = iControle + 1
      End If
    Next
    ' Each vector is sized to iControle and filled from index 1; index 0 stays unused, so loops
    ' run from 1 to UBound6.
    ReDim vtCodFolha(iControle)
    ReDim vtDtInicVigencia(iControle)
    ReDim vtDtFimVigencia(iControle)
    ReDim vtTpFol(iControle)
    ReDim vtCaracFolha(iControle)
    iControle = 0
    ' Second pass fills the vectors for marked rows and warns about rows whose marking disagrees
    ' with the sheet register.
    For iControl = 1 To iControleTot
      grCot.Row = iControl
      grCot.Col = 2
      If grCot.CellPicture Is picOk.Picture Then
        iControle = iControle + 1
        grCot.Col = 0
        iContr = InStr(grCot.Text, ".")
        ' Builds the sheet code from the text before the first dot plus the last two characters.
        ' For example, "001.05" gives "001" & "05" = "00105". The column text must contain a dot.
        vtCodFolha(iControle) = Strings.Left(grCot.Text, iContr - 1) & Strings.Right(grCot.Text, 2)
        grCot.Col = 3
        vtDtInicVigencia(iControle) = grCot.Text
        grCot.Col = 4
        vtDtFimVigencia(iControle) = grCot.Text
        grCot.Col = 5
        Dim iTpFolhaPsq As Short
        ' The sheet type is looked up by code. Type 2 later drops the validity dates from the
        ' sheet filter.
        iTpFolhaPsq = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(iControle)))
        vtTpFol(iControle) = iTpFolhaPsq
        ' The characteristic number comes from the column 5 text, interpreted according to the
        ' sheet type.
        vtCaracFolha(iControle) = CR_fCaracFolhaNum(grCot.Text, iTpFolhaPsq)

        ' A return of 2 means the marked sheet is not flagged for accounting in the sheet
        ' register; any answer but Yes aborts.
        If oModObj.CR_f77GetFolhaProcesso(4, "000", vtCodFolha(iControle)) = 2 Then
          grCot.Col = 0
          sAuxProcessar = grCot.Text
          grCot.Col = 1
          sTxTmp = "A folha " & sAuxProcessar & " - " & grCot.Text & " NÃO está assinalada no Cadastro de Folhas"
          sTxTmp = sTxTmp & " como integrando a geração da Contabilização! Prossegue assim mesmo?"
          If MsgBox6(sTxTmp, vbQuestion + vbYesNo, "Aviso") <> vbYes Then Exit Sub
        End If
      Else
        ' Unmarked rows with a code are checked the other way round: a return of 1 means the sheet
        ' is flagged but was not selected.
        grCot.Col = 0
        If grCot.Text <> "" Then
          iContr = InStr(grCot.Text, ".")
          sAuxProcessar = Strings.Left(grCot.Text, iContr - 1) & Strings.Right(grCot.Text, 2)
          If oModObj.CR_f77GetFolhaProcesso(4, "000", sAuxProcessar) = 1 Then
            grCot.Col = 0
            sAuxProcessar = grCot.Text
            grCot.Col = 1
            sTxTmp = "A folha " & sAuxProcessar & " - " & grCot.Text & " está assinalada no Cadastro de Folhas"
            sTxTmp = sTxTmp & " como integrando a geração da Contabilização! Prossegue assim mesmo?"
            If MsgBox6(sTxTmp, vbQuestion + vbYesNo, "Aviso") <> vbYes Then Exit Sub
          End If
        End If
      End If
    Next iControl
    ' At least one sheet must be marked, so the sheet filter below is never empty.
    If iControle = 0 Then
      iRetFunc = oErr.CR_Msg(267, vbCritical, "Crítica")
      Exit Sub
    End If
    ' For these customizations a branch is required. CST0096 accepts 0, which means all branches,
    ' but rejects a blank. The others reject blank, non-numeric or 0. CST0057 skips the check.
    If CTLib.P_CstGlb = "CST0033" Or CTLib.P_CstGlb = "CST0006" Or
        CTLib.P_CstGlb = "CST0089" Or CTLib.P_CstGlb = "CST0096" Or
      CTLib.P_CstGlb = "CST0061" Or CTLib.P_CstGlb = "CST0112" Or
      CTLib.P_CstGlb = "CST0073" Or CTLib.P_CstGlb = "CST0247" Or
      CTLib.P_CstGlb = "CST0057" Then
      'CST-0096 o código da filial deve ser informado
      'CST-0057 a filial não deve ser informada
      Select Case HSIS.CustomID
        Case "CST0096"
          If Trim(txNroFilial.Text) = "" Then
            'Parâmetro 1006 - Centro de custo
            'Informado 0 (zero), serão processadas todas as filiais da empresa.
            MsgBox6("Informe um número de Filial a processar, caso seja informado 0 irá gerar todas as Filiais da Empresa", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Crítica")
            txNroFilial.SetFocus()
            Exit Sub
          End If
        Case Else
          If CTLib.P_CstGlb <> "CST0057" Then
            If (Not IsNumeric6(txNroFilial.Text)) Or Val(txNroFilial.Text) = 0 Then
              MsgBox6("Informe a filial a processar!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Crítica")
              txNroFilial.SetFocus()
              Exit Sub
            End If
          End If
      End Select
      ' Val of a blank text gives 0, so CST0057 can run with iFilial 0.
      iFilial = Val(txNroFilial.Text)
    End If
    ' Hourglass for the long run; Finaliza restores the default pointer.
    VisualBasic6_Support.Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

    '--- Retorna o mês anterior à competência para efeito de transferências...
    iAnoAtual = Strings.Left(lsDtCompet, 4)
    ' lsDtCompet is read as four year digits followed by two month digits.
    iMesAtual = Strings.Right(lsDtCompet, 2)
    ' dtInicio is the first day of the competence month; dtFim is its last day, from
    ' CR_fUltimoDiaMes.
    dtInicio = Format6("01/" & Format6(iMesAtual, "0#", 0, 0) & "/" & iAnoAtual, "dd/mm/yyyy", 0, 0)
    iUltimoDiaMes = oLib.CR_fUltimoDiaMes(iMesAtual, iAnoAtual)
    dtFim = Format6(iUltimoDiaMes & "/" & Format6(iMesAtual, "0#", 0, 0) & "/" & iAnoAtual, "dd/mm/yyyy", 0, 0)
    ' Steps back one month and wraps January to December of the previous year. A month of 01 gives
    ' iMesAtual 12 and the year minus one.
    iMesAtual = iMesAtual - 1
    If iMesAtual < 1 Then
      iMesAtual = 12
      iAnoAtual = iAnoAtual - 1
    End If
    ' compet_ant is the year followed by the two-digit previous month, matching the lsDtCompet
    ' layout.
    compet_ant = iAnoAtual & Format6(iMesAtual, "0#", 0, 0)
    ' Phase 2 reads the main plan by default; the auxiliary branch below switches it to the
    ' generated auxiliary plan.
    vrTpPlanoUtl = vrTpPlano

    If Not opGeracao(0).Value Then
      ' fGeraEstrAux returns -1 on failure, and the run stops before any table is cleared.
      iRetFunc = fGeraEstrAux()
      If iRetFunc = -1 Then
        VisualBasic6_Support.Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub
      End If
      vrTpPlanoUtl = vrTpPlanoAux
    End If

    '--- Verificar a Máscara de Edição da Conta Estrutural Mestra...
    If oModObj.CR_fGetMascEdicao(16, "global", sMascEdicao, sMascEdicaoCtaEstrutMestra) > 0 Then
      ' A positive return means no edit mask exists for the master structural account.
      iRetFunc = MsgBox6("Não há máscara de edição para a Conta Contábil Mestra!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly,
                         "Crítica")
      Exit Sub
    End If

    '--- Verificar a Máscara de Edição do Centro de Custo...
    If oModObj.CR_fGetMascEdicao(10, "global", sMascEdicaoAux, sMascEdicaoCCusto) > 0 Then
      ' The same rule applies to the cost center edit mask.
      iRetFunc = oErr.CR_Msg(36, vbInformation, "Crítica")
      Exit Sub
    End If

    ' Turns the edit mask into a print mask. It reads up to 30 characters, stops at the first
    ' space, maps "@" to "X", drops backslashes and copies every other character. For example,
    ' "@@.@@@" becomes "XX.XXX", and "\.@" becomes ".X".
    iPos = 1
    Do While iPos <= 30
      Select Case Mid(sMascEdicaoCtaEstrutMestra, iPos, 1)
        Case " "
          Exit Do
        Case "@"
          sCodContaCta = sCodContaCta & "X"
        Case Chr(92) '(\)
        Case Else
          sCodContaCta = sCodContaCta & Mid(sMascEdicaoCtaEstrutMestra, iPos, 1)
      End Select
      iPos = iPos + 1
    Loop

    ' The same conversion for the cost center mask, producing sCodCCustoCta.
    iPos = 1
    Do While iPos <= 30
      Select Case Mid(sMascEdicaoCCusto, iPos, 1)
        Case " "
          Exit Do
        Case "@"
          sCodCCustoCta = sCodCCustoCta & "X"
        Case Chr(92) '(\)
        Case Else
          sCodCCustoCta = sCodCCustoCta & Mid(sMascEdicaoCCusto, iPos, 1)
      End Select
      iPos = iPos + 1
    Loop

    ' fCargaCtaEstr returns -1 on failure; the run stops before the working table is cleared.
    iRetFunc = fCargaCtaEstr()
    If iRetFunc = -1 Then
      VisualBasic6_Support.Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
      Exit Sub
    End If

    'Apagar dados da tabela de contabilização de trabalho
    With oCtTrab
      ' Clears the company's working entries before regeneration. An abort after this point leaves
      ' the working table without the previous run's data.
      .CodEmpresa = HSIS.CodEmpresa
      .Exclui()
    End With

    ' Holds the master cost center branch found by the transfer checks; 0 means no transfer for
    ' the current person.
    iFilialCCustoMestra = 0

    '--------------------------------------------------------------------------
    If opContbl(0).Value = True Then
      ' Payroll records option. It joins header, detail, rubric grouping and cost map, and sums
      ' values scaled by grrFatorMultipl/grrFatorDivisao per branch, lotation, person, subgroup
      ' and mapped cost center. For example, a rubric of 500 with factors 1 and 2 contributes 250.
      sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, finCodPessoa,"
      sql = sql & " grrCodGrupo, grrCodSubGrupo,"
      ' BDClasse 4 casts the values to double before multiplying, so the sum is computed in
      ' floating point.
      If HSIS.BDClasse = 4 Then
        sql = sql & " sum(Cast(finValorMonetario as double) * grrFatorMultipl / grrFatorDivisao) AS VLM,"
        sql = sql & " sum(Cast(finValorReferencia as double) * grrFatorMultipl / grrFatorDivisao) AS VLR,"
      Else
        sql = sql & " sum(finValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
        sql = sql & " sum(finValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
      End If
      sql = sql & " mapCodCentroCusto, mapParticipacao"
      sql = sql & " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER " & HSIS.WithNolock & ", "
      If CTLib.P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
        sql = sql & " FICHAFINANC_DETALHE" & HSIS.WithNolock & ", MAPA_CUSTO, CST_CENTRO_CUSTO_GRUPO"
      Else
        sql = sql & " FICHAFINANC_DETALHE" & HSIS.WithNolock & ", MAPA_CUSTO"
      End If
      ' Only rubrics of group vrCodGrupo from the rubric company enter the sums.
      sql = sql & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo
      sql = sql & " AND fihCodEmpresa='" & HSIS.CodEmpresa & "'" & " AND mapCodEmpresa='" & P_EmpLotac & "'"
      sql = sql & " AND fihCodPessoa = finCodPessoa"
      sql = sql & " AND fihDataCompet = finDataCompet"
      sql = sql & " AND fihTipoFolha = finTipoFolha"
      sql = sql & " AND fihTipoFolhaSecund = finTipoFolhaSecund"
      sql = sql & " AND fihDtInicVigencia = finDtInicVigencia"
      sql = sql & " AND fihCaracFolha = finCaracFolha"
      sql = sql & " AND grrCodigoRubrica = finCodigoRubrica"
      ' Only rubric groupings with grrReferValor = 1 are summed.
      sql = sql & " AND fihCodLotacao = mapCodLotacao AND grrReferValor = 1"
      If CTLib.P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
        sql = sql & " AND mapCodCentroCusto = cstccuCodCentroCusto"
        sql = sql & " AND cstccuCodEmpresa = '" & P_EmpCCusto & "'"
        ' Single quotes in the group text are doubled so the literal stays intact.
        sql = sql & " AND cstccuGrupo = '" & Replace(txGrupo.Text, "'", "''") & "'"
      End If
      Select Case HSIS.CustomID
        Case "CST0089", "CST0096", "CST0061", "CST0073", "CST0247", "CST0057"
          ' A branch filter is added only for these customizations and only when a non-zero branch
          ' was typed.
          If Val(txNroFilial.Text) <> 0 Then sql = sql & " AND fihNroFilial = " & Val(txNroFilial.Text)
      End Select
      sql = sql & " AND fihDataCompet = " & llCompetencia
      ' Sheet filter. The first sheet opens "AND ((", the others add "OR (", and one final ")"
      ' closes the group. Two sheets give "AND ((A ...) OR (B ...))". Type 2 sheets match without
      ' validity dates.
      For iContr = 1 To UBound6(vtCodFolha, 1)
        If iContr = 1 Then
          If vtTpFol(iContr) <> 2 Then
            sql = sql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(iContr) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND fihCaracFolha = " & vtCaracFolha(iContr) & ")"
          Else
            sql = sql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(iContr) & "' AND fihCaracFolha = " & vtCaracFolha(iContr) & ")"
          End If
        Else
          If vtTpFol(iContr) <> 2 Then
            sql = sql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(iContr) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND fihCaracFolha = " & vtCaracFolha(iContr) & ")"
          Else
            sql = sql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(iContr) & "' AND fihCaracFolha = " & vtCaracFolha(iContr) & ")"
          End If
        End If
      Next iContr
      '--- Encerrando parênteses das folhas...
      If UBound6(vtCodFolha, 1) > 0 Then sql = sql & ")"
      ' The ORDER BY keeps all cost center rows of one person and subgroup consecutive, which the
      ' participation accumulator below depends on.
      sql = sql & " GROUP BY fihCodEmpresa, fihNroFilial, fihCodLotacao,"
      sql = sql & " finCodPessoa, grrCodGrupo, grrCodSubGrupo,"
      sql = sql & " mapCodCentroCusto, mapParticipacao"
      sql = sql & " ORDER BY  fihCodEmpresa, fihNroFilial, fihCodLotacao, finCodPessoa,"
      sql = sql & " grrCodGrupo, grrCodSubGrupo, mapCodCentroCusto, mapParticipacao"
    ElseIf opContbl(1).Value = True Then
      '--------------------------------------------------------------------------
      sql = "SELECT rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa,"
      sql = sql & " grrCodGrupo, grrCodSubGrupo,"
      If HSIS.BDClasse = 4 Then
        sql = sql & " sum(Cast(rtlValorMonetario as double) * grrFatorMultipl / grrFatorDivisao) AS VLM,"
        sql = sql & " sum(Cast(rtlValorReferencia as double) * grrFatorMultipl / grrFatorDivisao) AS VLR,"
      Else
        sql = sql & " sum(rtlValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
        sql = sql & " sum(rtlValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
      End If
      sql = sql & " mapCodCentroCusto, mapParticipacao"
      If CTLib.P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
        sql = sql & " FROM GRUPAMENTO_RUBRICA, RATEIO_LOTAC, MAPA_CUSTO, CST_CENTRO_CUSTO_GRUPO"
      Else
        sql = sql & " FROM GRUPAMENTO_RUBRICA, RATEIO_LOTAC, MAPA_CUSTO"
      End If
      sql = sql & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo
      sql = sql & " AND rtlCodEmpresa='" & HSIS.CodEmpresa & "'" & " AND mapCodEmpresa='" & P_EmpLotac & "'"
      sql = sql & " AND grrCodigoRubrica = rtlCodigoRubrica "
      sql = sql & " AND rtlCodLotacao = mapCodLotacao AND grrReferValor = 1"
      If CTLib.P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
        sql = sql & " AND mapCodCentroCusto = cstccuCodCentroCusto"
        sql = sql & " AND cstccuCodEmpresa = '" & P_EmpCCusto & "'"
        sql = sql & " AND cstccuGrupo = '" & Replace(txGrupo.Text, "'", "''") & "'"
      End If
      Select Case HSIS.CustomID
        Case "CST0089", "CST0096", "CST0061", "CST0073", "CST0247", "CST0057"
          ' Same branch rule as in the payroll option, applied to rtlNroFilial.
          If Val(txNroFilial.Text) <> 0 Then sql = sql & " AND rtlNroFilial = " & Val(txNroFilial.Text)
      End Select
      sql = sql & " AND rtlDataCompet = " & llCompetencia
      ' Same sheet filter, built on the rtl columns.
      For iContr = 1 To UBound6(vtCodFolha, 1)
        If iContr = 1 Then
          If vtTpFol(iContr) <> 2 Then
            sql = sql & " AND ((rtlTipoFolhaSecund = '" & vtCodFolha(iContr) & "'"
            sql = sql & " AND rtlDtInicVigencia =" & oLib.CR_FormatData(vtDtInicVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND rtlDtFimVigencia =" & oLib.CR_FormatData(vtDtFimVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND rtlCaracFolha = " & vtCaracFolha(iContr) & ")"
          Else
            sql = sql & " AND ((rtlTipoFolhaSecund = '" & vtCodFolha(iContr) & "'"
            sql = sql & " AND rtlCaracFolha = " & vtCaracFolha(iContr) & ")"
          End If
        Else
          If vtTpFol(iContr) <> 2 Then
            sql = sql & " OR (rtlTipoFolhaSecund = '" & vtCodFolha(iContr) & "'"
            sql = sql & " AND rtlDtInicVigencia =" & oLib.CR_FormatData(vtDtInicVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND rtlDtFimVigencia =" & oLib.CR_FormatData(vtDtFimVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND rtlCaracFolha = " & vtCaracFolha(iContr) & ")"
          Else
            sql = sql & " OR (rtlTipoFolhaSecund = '" & vtCodFolha(iContr) & "'"
            sql = sql & " AND rtlCaracFolha = " & vtCaracFolha(iContr) & ")"
          End If
        End If
      Next iContr
      '--- Encerrando parênteses das folhas...
      If UBound6(vtCodFolha, 1) > 0 Then sql = sql & ")"
      sql = sql & " GROUP BY rtlCodEmpresa, rtlNroFilial, rtlCodLotacao,"
      sql = sql & " rtlCodPessoa, grrCodGrupo, grrCodSubGrupo,"
      sql = sql & " mapCodCentroCusto, mapParticipacao"
      sql = sql & " ORDER BY  rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa,"
      sql = sql & " grrCodGrupo, grrCodSubGrupo, mapCodCentroCusto, mapParticipacao"
    Else
      '--- Rateio por projeto: ordenado pelo C.C. de destino
      '--- e ao mesmo tempo pelo subgrupo...
      sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, fihCodPessoa,"
      sql = sql & " grrCodGrupo, grrCodSubGrupo,"
      If HSIS.BDClasse = 4 Then
        sql = sql & " sum(Cast(rtpValorMonetario as double) * grrFatorMultipl / grrFatorDivisao) AS VLM,"
        sql = sql & " sum(Cast(rtpValorReferencia as double) * grrFatorMultipl / grrFatorDivisao) AS VLR,"
      Else
        sql = sql & " sum(rtpValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
        sql = sql & " sum(rtpValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
      End If
      sql = sql & " rtpCodProjeto, mapCodCentroCusto, mapParticipacao"
      sql = sql & " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER" & HSIS.WithNolock & ", "
      sql = sql & " RATEIO_PROJETO, MAPA_CUSTO"
      sql = sql & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo
      sql = sql & " AND fihCodEmpresa='" & HSIS.CodEmpresa & "'"
      sql = sql & " AND fihCodPessoa = rtpCodPessoa"
      sql = sql & " AND fihDataCompet = rtpDataCompet"
      sql = sql & " AND fihTipoFolha = rtpTipoFolha"
      sql = sql & " AND fihTipoFolhaSecund = rtpTipoFolhaSecund"
      sql = sql & " AND fihDtInicVigencia = rtpDtInicVigencia"
      sql = sql & " AND fihCaracFolha = rtpCaracFolha"
      sql = sql & " AND rtpCodigoRubrica = grrCodigoRubrica"
      sql = sql & " AND fihCodLotacao = mapCodLotacao AND grrReferValor = 1"
      sql = sql & " AND mapCodEmpresa='" & P_EmpLotac & "'"
      sql = sql & " AND fihDataCompet = " & llCompetencia
      '--- Iniciando a parentização das folhas..
      For iContr = 1 To UBound6(vtCodFolha, 1)
        If iContr = 1 Then
          If vtTpFol(iContr) <> 2 Then
            sql = sql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(iContr) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND fihCaracFolha = " & vtCaracFolha(iContr) & ")"
          Else
            sql = sql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(iContr) & "' AND fihCaracFolha = " & vtCaracFolha(iContr) & ")"
          End If
        Else
          If vtTpFol(iContr) <> 2 Then
            sql = sql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(iContr) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(iContr), HSIS.BDClasse)
            sql = sql & " AND fihCaracFolha = " & vtCaracFolha(iContr) & ")"
          Else
            sql = sql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(iContr) & "' AND fihCaracFolha = " & vtCaracFolha(iContr) & ")"
          End If
        End If
      Next iContr
      '--- Encerrando parênteses das folhas...
      If UBound6(vtCodFolha, 1) > 0 Then sql = sql & ")"
      Select Case HSIS.CustomID
        Case "CST0089", "CST0096", "CST0061", "CST0073", "CST0247", "CST0057"
          If Val(txNroFilial.Text) <> 0 Then sql = sql & " AND fihNroFilial = " & Val(txNroFilial.Text)
      End Select
      sql = sql & " GROUP BY fihCodEmpresa, fihNroFilial, fihCodLotacao,"
      sql = sql & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
      sql = sql & " rtpCodProjeto, mapCodCentroCusto, mapParticipacao"
      sql = sql & " ORDER BY  fihCodEmpresa, fihNroFilial, fihCodLotacao,"
      sql = sql & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
      sql = sql & " rtpCodProjeto, mapCodCentroCusto, mapParticipacao"
    End If
    ' Reset so that a zero count after the loop means nothing was generated.
    iContador = 0

    ' Runs the selected phase 1 query; every row is handled in the loop below.
    dset = HSIS.BDConexao.Execute(sql, , 0)
    sTitAtual1 = "Geração Contabilização..."
    iTotal = 2
    sTitAtual2 = "Inicializando..."
    sCodAtual = ""
    lContador = 0
    ' Shows the initial progress state before the first row is read.
    iRetFunc = CR_fSetProgresso(sTitAtual1, iTotal, sTitAtual2, sCodAtual, lContador)
    ' Cache key for the CST0041 parent result lookup; it starts empty so the first row triggers
    ' the lookup.
    dCodCCustoAux = ""

    '-----------------------------------------------------------------------------
    '--- Pesq. registro a registro da consulta para gerar os dados a serem contabilizados
    Do While Not dset.EOF
      vlVlr = CDbl(oLib.CR_fFormataValor(dset.Fields("VLM").Value))
      ' Participation split across consecutive cost center rows. Shares are truncated to 2
      ' decimals, and the row that brings the rounded total to 100 takes the remainder, then the
      ' accumulators reset. For 1000 split 33.33/33.33/33.34, the first two rows get 333.30 each
      ' and the third gets 1000 - 666.60 = 333.40. A single row at 100 takes the whole value.
      vlVlrRef = CDbl(oLib.CR_fFormataValor(dset.Fields("VLR").Value))

      '--- Verificar se o percentual acumulado de participação completa 100...
      If Math.Round(sPerc + CDbl(oLib.CR_fFormataValor("" & dset.Fields("mapParticipacao").Value)), 2) = 100 Then
        If sPerc = 0 Then
          rVlrTransf = vlVlr
          sPerc = 0
          rVlrAcumTransf = 0
        Else
          rVlrTransf = vlVlr - rVlrAcumTransf
          sPerc = 0
          rVlrAcumTransf = 0
        End If
      Else
        ' The share is the row value times participation / 100, cut to 2 decimals by CR_fTrunca;
        ' rVlrAcumTransf keeps the sum for the later remainder.
        rVlrTransf = oLib.CR_fTrunca(CStr(vlVlr * (CDbl(oLib.CR_fFormataValor("" & dset.Fields("mapParticipacao").Value)) / 100)), 2)
        rVlrAcumTransf = rVlrAcumTransf + rVlrTransf
        sPerc = sPerc + CDbl(oLib.CR_fFormataValor("" & dset.Fields("mapParticipacao").Value))
      End If

      '-------------------------------------------------------------
      If UBound6(vtCSGI, 1) < dset.Fields("grrCodSubGrupo").Value Then
        ' A subgroup beyond the upper bound of vtCSGI has no account range; the run aborts to
        ' Finaliza.
        MsgBox6("Subgrupo contábil sem definição de conta! (" & dset.Fields("grrCodSubGrupo").Value & ")",
                vbCritical + vbOKOnly, "Crítica")
        CR_sResetProgresso()
        DoEvents6()
        GoTo Finaliza
      End If

      ' Visits every account index configured for the subgroup, from vtCSGI to vtCSGF. Index 0
      ' marks a subgroup without accounts and is skipped.
      For iGrupoContab = vtCSGI(dset.Fields("grrCodSubGrupo").Value) To vtCSGF(dset.Fields("grrCodSubGrupo").Value)
        If iGrupoContab = 0 Then GoTo ReadNextSubGrupoContab

        ' Person and branch come from the columns of whichever query ran.
        If opContbl(0).Value Then
          lCodPessoaPsq = dset.Fields("finCodPessoa").Value
          iFilialPsq = dset.Fields("fihNroFilial").Value
        ElseIf opContbl(1).Value Then
          lCodPessoaPsq = dset.Fields("rtlCodPessoa").Value
          iFilialPsq = dset.Fields("rtlNroFilial").Value
        Else
          lCodPessoaPsq = dset.Fields("fihCodPessoa").Value
          iFilialPsq = dset.Fields("fihNroFilial").Value
        End If

        ' When the person changes, the transfer check for the iCtblTransf mode gives the master
        ' cost center branch. -1 aborts, and 0 means no transfer.
        If lLastCodPessoa <> lCodPessoaPsq Then
          iFilialCCustoMestra = 0
          If iCtblTransf = 1 Then
            '--- Se foi solicitado manter lançamentos de transferências existentes anteriormente...
            iFilialCCustoMestra = fVerifTransf()
            If iFilialCCustoMestra = -1 Then
              CR_sResetProgresso()
              DoEvents6()
              GoTo Finaliza
            End If
          ElseIf iCtblTransf = 2 Then
            '--- Se foi solicitado manter lançamentos de transferências existentes anteriormente...e gerar FF
            iFilialCCustoMestra = fVerifFFTransf()
            If iFilialCCustoMestra = -1 Then
              CR_sResetProgresso()
              DoEvents6()
              GoTo Finaliza
            End If
          End If
        End If

        '-------------------------------------------------------------------
        sRecebTransf = UCase(Trim(vtCodGrupamento(iGrupoContab)))
        ' Mode 0 keeps every entry. Mode 1 sends "PA" entries of transferred people to the general
        ' fields. Mode 2 skips "P", "PA" and "PDC" for people without a transfer; for transferred
        ' people it skips "PDD" and sends "PA" to the general fields.
        Select Case iCtblTransf
          Case 0 'Regerar os Registros Existentes
            bOkProc = True
          Case 1 'Manter Relatório de Transferências
            If iFilialCCustoMestra = 0 Or sRecebTransf <> "PA" Then
              bOkProc = True
            Else
              bOkProc = False
            End If
          Case 2 'Manter Relatório de Transferências e Gerar FF
            If iFilialCCustoMestra = 0 Then
              If sRecebTransf = "P" Or sRecebTransf = "PA" Or sRecebTransf = "PDC" Then
                GoTo ReadNextSubGrupoContab
              Else
                bOkProc = True
              End If
            Else
              If sRecebTransf = "PDD" Then
                GoTo ReadNextSubGrupoContab
              ElseIf sRecebTransf = "PA" Then
                bOkProc = False
              Else
                bOkProc = True
              End If
            End If
          Case Else
            bOkProc = True
        End Select

        With oCtTrab
          .CodEmpresa = HSIS.CodEmpresa

          ' Normal entries take their location from the query row. Otherwise the general branch,
          ' lotation and cost center are used, with the row's cost center when sCodCCustoGer is
          ' blank.
          If bOkProc Then
            If opContbl(0).Value Or opContbl(1).Value Then
              ' These customizations record branch parameter 1006 of the row's branch instead of
              ' the row's branch. An empty parameter aborts the run, and entries whose parameter
              ' differs from iFilial are skipped.
              If CTLib.P_CstGlb = "CST0033" Or CTLib.P_CstGlb = "CST0006" Or CTLib.P_CstGlb = "CST0112" Then
                '---------------------------------------------------------------------------------------
                'O objetivo desse customizado é retirar o código de Filial do lançamento contábil,
                'gravando a filial do parâmetro 1006
                '---------------------------------------------------------------------------------------
                If opContbl(0).Value Then
                  iRetFunc = oFAD.CR_fGetParamGEF(2, HSIS.CodEmpresa, dset.Fields("fihNroFilial").Value, 1006, sParamFilial)
                Else
                  iRetFunc = oFAD.CR_fGetParamGEF(2, HSIS.CodEmpresa, dset.Fields("rtlNroFilial").Value, 1006, sParamFilial)
                End If
                If Trim(sParamFilial) = "" Then
                  If opContbl(0).Value Then
                    MsgBox6("Parâmetro de Filial 1006 vazio! Filial (" & dset.Fields("fihNroFilial").Value & ")", vbCritical + vbOKOnly, "Crítica")
                  Else
                    MsgBox6("Parâmetro de Filial 1006 vazio! Filial (" & dset.Fields("rtlNroFilial").Value & ")", vbCritical + vbOKOnly, "Crítica")
                  End If
                  CR_sResetProgresso()
                  DoEvents6()
                  GoTo Finaliza
                Else
                  .NroFilial = sParamFilial
                End If

                If .NroFilial <> iFilial Then
                  GoTo ReadNextSubGrupoContab
                End If
              Else
                If opContbl(0).Value Then
                  .NroFilial = dset.Fields("fihNroFilial").Value
                Else
                  .NroFilial = dset.Fields("rtlNroFilial").Value
                End If
              End If
              ' With CST0041 and CheckGeraCUS checked, user field 157 of the person, when filled,
              ' replaces both the lotation and the cost center.
              If CTLib.P_CstGlb = "CST0041" And CheckGeraCUS.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then
                sCCustoAux = ""
                iRetFunc = oModObj.CR_fGetCampoUsuario(lCodPessoaPsq, 157, sCCustoAux)
                If sCCustoAux <> "" Then
                  .CodLotacao = sCCustoAux
                  .CodCentroCusto = sCCustoAux
                Else
                  If opContbl(0).Value Then
                    .CodLotacao = dset.Fields("fihCodLotacao").Value
                  Else
                    .CodLotacao = dset.Fields("rtlCodLotacao").Value
                  End If
                  .CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
                End If
              Else
                If opContbl(0).Value Then
                  .CodLotacao = dset.Fields("fihCodLotacao").Value
                Else
                  .CodLotacao = dset.Fields("rtlCodLotacao").Value
                End If
                .CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
              End If
            ElseIf opContbl(1).Value Then
              .NroFilial = dset.Fields("rtlNroFilial").Value
              .CodLotacao = dset.Fields("rtlCodLotacao").Value
              .CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
            Else
              ' Project allocation. Characteristics 19, 20 and 22 take the project as cost center.
              ' Characteristic 23 also moves the mapped cost center into the lotation. Any other
              ' value keeps the mapped cost center.
              .NroFilial = dset.Fields("fihNroFilial").Value
              .CodLotacao = dset.Fields("fihCodLotacao").Value
              'Classe de Custo - toma o CC do Rateio de Projeto

              If vtCaractOrganiz(iGrupoContab) = 19 Or
                 vtCaractOrganiz(iGrupoContab) = 20 Or
                 vtCaractOrganiz(iGrupoContab) = 22 Then
                .CodCentroCusto = dset.Fields("rtpCodProjeto").Value
              Else
                If vtCaractOrganiz(iGrupoContab) = 23 Then
                  .CodCentroCusto = dset.Fields("rtpCodProjeto").Value
                  .CodLotacao = dset.Fields("mapCodCentroCusto").Value
                Else
                  'O Rateio de Projeto é realizado por Centro de Custo
                  .CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
                End If
              End If
            End If
          Else
            .NroFilial = iNroFilialGer
            .CodLotacao = sCodLotacGer
            If sCodCCustoGer = "" Then
              .CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
            Else
              .CodCentroCusto = sCodCCustoGer
            End If
          End If

          ' Except for CST0081 and CST0041, a result center configured on the account overrides
          ' whichever cost center was chosen above.
          If (CStr(HSIS.CustomID) <> "CST0081") And (CStr(HSIS.CustomID) <> "CST0041") Then
            If Trim(vtCodCentroResultado(iGrupoContab)) <> "" Then
              .CodCentroCusto = Trim(vtCodCentroResultado(iGrupoContab))
            End If
          End If

          '--- Se informado o grupo... eliminar registros que não pertençam ao grupamento informado
          If CTLib.P_CstGlb = "CST0041" And Trim(txGrupo.Text) <> "" Then
            ' The parent result of the mapped cost center is looked up only when the center
            ' differs from the previous row's.
            If dset.Fields("mapCodCentroCusto").Value <> dCodCCustoAux Then
              sParmentCCusto = oModObj.CR_fGetCResultado(P_EmpCCusto, dset.Fields("mapCodCentroCusto").Value)
              dCodCCustoAux = "" & dset.Fields("mapCodCentroCusto").Value
            End If

            ' With CST0041 and a group, entries are kept only when the cost center's parent or the
            ' account's result center matches the group. An account result center that differs
            ' from a matching parent also drops the entry.
            If sParmentCCusto = txGrupo.Text Then
              If Trim(vtCodCentroResultado(iGrupoContab)) <> "" And Trim(vtCodCentroResultado(iGrupoContab)) <> sParmentCCusto Then
                GoTo ReadNextSubGrupoContab
              End If
            Else
              If Trim(vtCodCentroResultado(iGrupoContab)) = "" Then
                GoTo ReadNextSubGrupoContab
              ElseIf Trim(vtCodCentroResultado(iGrupoContab)) <> txGrupo.Text Then
                GoTo ReadNextSubGrupoContab
              End If
            End If
          End If

          ' Identity of the working entry: person, group and subgroup.
          .CodPessoa = lCodPessoaPsq
          .CodGrupo = dset.Fields("grrCodGrupo").Value
          .CodSubGrupo = dset.Fields("grrCodSubGrupo").Value

          ' Every configured account index needs a master account; a blank one aborts the whole
          ' run.
          If Trim(vtCodContaEstrutMestra(iGrupoContab)) = "" Then
            MsgBox6("Subgrupo contábil sem conta definida! (" & .CodSubGrupo & ")", vbCritical + vbOKOnly, "Crítica")
            CR_sResetProgresso()
            DoEvents6()
            GoTo Finaliza
          Else
            .CodContaEstrutMestra = vtCodContaEstrutMestra(iGrupoContab)
          End If

          ' Person-level functional data (salary type, receipt code, person type, labor) is loaded
          ' once per person by fPsqFF; CST0004 blanks it instead.
          If lLastCodPessoa <> lCodPessoaPsq Then
            If CTLib.P_CstGlb <> "CST0004" Then
              iRetAux = fPsqFF(lCodPessoaPsq)
            Else
              sTipoSalario = ""
              sCodRecebimento = ""
              sTipoPessoa = ""
              sCodMaoObra = ""
            End If
            lLastCodPessoa = lCodPessoaPsq
          End If

          ' The value in iRetAux comes from the last fPsqFF call and stays in force for the
          ' following rows of the same person.
          If iRetAux = -1 Then
            CR_sResetProgresso()
            DoEvents6()
            GoTo Finaliza
          Else
            .TipoSalar = CStr(sTipoSalario)
            .CodReceb = CStr(sCodRecebimento)
            .TipoPessoa = CStr(sTipoPessoa)
            .CodMaoObra = CStr(sCodMaoObra)
          End If

          ' Splits the row's share across the subgroup's accounts with the same remainder rule,
          ' comparing the exact sum with 100. For 333.40 at 60% and 40%, the first account gets
          ' 200.04 and the second gets 333.40 - 200.04 = 133.36.
          If rPercAcum + vtPercentual(iGrupoContab) = 100 Then
            If rPercAcum = 0 Then
              .Valor = rVlrTransf
              rPercAcum = 0
              rValor = 0
            Else
              .Valor = rVlrTransf - rValor
              rPercAcum = 0
              rValor = 0
            End If
          Else
            .Valor = oLib.CR_fTrunca(CStr(rVlrTransf * (vtPercentual(iGrupoContab) / 100)), 2)
            rValor = rValor + .Valor
            rPercAcum = rPercAcum + vtPercentual(iGrupoContab)
          End If

          ' The reference value is recorded only for "PA" and "P" groupings, and always for
          ' CST0075.
          If UCase(Trim(vtCodGrupamento(iGrupoContab))) = "PA" Or UCase(Trim(vtCodGrupamento(iGrupoContab))) = "P" Then .Refer = vlVlrRef
          Select Case HSIS.CustomID
            Case "CST0075"
              '--- O CST0075 deve ter as três carac. funcionais lançadas e a e.mestra indicada...
              .Refer = vlVlrRef
          End Select

          '--- verificando o estado da flag de rateio contábil...
          If opContbl(2).Value = True Then
            ' Project allocation entries are marked with rateio type 1; the other options use 0.
            .TipoRateio = 1
          Else
            .TipoRateio = 0
          End If

          ' Buffers the working entry. The Salva(9) call after the loop writes the buffer before
          ' phase 2 reads CONTABIL_TRAB.
          .Salva(1)
          iContador = iContador + 1
          ' Progress is refreshed every 100 entries to limit screen updates.
          If iContador Mod 100 = 0 Then
            '--- mostra o progresso...
            sTitAtual1 = "Geração Contabilização..."
            iTotal = 1
            sTitAtual2 = "Processando...(Previsão Total Reg.: Nro.Colab * Nro.Subgrupos)"
            sCodAtual = "Fase 1/2 - Registro:" & iContador
            lContador = 100
            iRetFunc = CR_fSetProgresso(sTitAtual1, iTotal, sTitAtual2, sCodAtual, lContador)
          End If
        End With

' Target for every skip above; the next account index of the subgroup is processed.
ReadNextSubGrupoContab:
      Next iGrupoContab

      ' DoEvents6 lets the progress window repaint between query rows.
      dset.MoveNext()
      DoEvents6()
    Loop
    '------------------------------------------------------------------
    '--- sobe o buffer das contas de trabalho...
    oCtTrab.Salva(9)

    '--- verificando se não houve nehum registro contabilizado...
    If iContador = 0 Then
      ' No working entry was produced, so the accounting entries are left untouched and the run
      ' ends here.
      iRetFunc = oErr.CR_Msg(16, vbCritical, "Crítica")
      VisualBasic6_Support.Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
      CR_sResetProgresso()
      DoEvents6()
      Exit Sub
    End If

    ' Shows the final phase 1 count before phase 2 starts.
    sTitAtual1 = "Geração Contabilização..."
    iTotal = 1
    sTitAtual2 = "Processando..."
    sCodAtual = "Fase 1/2 - Registro:" & iContador
    lContador = 100
    iRetFunc = CR_fSetProgresso(sTitAtual1, iTotal, sTitAtual2, sCodAtual, lContador)

    '---------------------------------------------------------------------------------------------------------
    '--- 3) A P Ó S   G R A V A Ç Ã O   C O N T A B I L I Z A Ç Ã O   D E   T R A B A L H O
    '--- 3.1) Apagar a tabela de lançamentos contábeis
    With oLcCont
      ' Clears the company's accounting entries; phase 2 rebuilds them all from the working table.
      .CodEmpresa = HSIS.CodEmpresa
      .Exclui()
    End With

    '--- 3.2) Pesquisar estrutura do plano de contas...
    sql = "FROM CONTA_ESTRUTURA, CONTA_CONTABIL"
    ' Structure and detail accounts of plan vrTpPlanoUtl, limited to details whose organizational
    ' company is '000' or the current company. The same FROM/WHERE text serves both the count and
    ' the main select.
    sql = sql & " WHERE cstCodEmpresa = ccoCodEmpresa"
    sql = sql & " AND cstCodPlanoContas = ccoCodPlanoContas"
    sql = sql & " AND cstCodContaEstrutMestra = ccoCodContaEstrutMestra"
    sql = sql & " AND cstCodEmpresa = '" & P_EmpPlnContbl & "'"
    sql = sql & " AND cstCodPlanoContas = '" & vrTpPlanoUtl & "'"
    sql = sql & " AND (ccoCaracOrgEmpresa = '000' OR ccoCaracOrgEmpresa = '" & HSIS.CodEmpresa & "')"

    '--- 3.3) Montar a barra de progresso...
    lNroCtasEstrutPsq = 0
    ' Counting first sets the progress step. For example, 250 accounts give 0.4 per account. With
    ' 0 accounts the loop does not run.
    sTextoSqlAux = "SELECT Count(*) AS C  " & sql
    dset = HSIS.BDConexao.Execute(sTextoSqlAux, , 0)
    lNroCtasEstrutPsq = dset.Fields("c").Value
    If lNroCtasEstrutPsq <> 0 Then
      fCRtoGrid = 100 / lNroCtasEstrutPsq
      iContador = 0
    End If

    '--- Executar o SELECT principal de origem das contas contábeis (CONTA_ESTRUTURA x CONTA_CONTABIL)...
    sTextoSql = "SELECT * " & sql
    ' Accounts are read in master and detail order, so entries are written grouped by account.
    sTextoSql = sTextoSql & " ORDER BY ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe ASC"
    dset = HSIS.BDConexao.Execute(sTextoSql, , 0)
    sTitAtual1 = "Geração Contabilização..."
    iTotal = 1
    sTitAtual2 = "Inicializando... "
    sCodAtual = ""
    lContador = 0
    iRetFunc = CR_fSetProgresso(sTitAtual1, iTotal, sTitAtual2, sCodAtual, lContador)
    ' History texts are reset before the account loop; the cached codes decide when they are
    ' looked up again.
    sComplHist = ""
    sDescrComplHist = ""
    Do While Not dset.EOF

      '--- 3.4) Verificar se há lançamento para esta C.Cto. Contábil, acumular vlrs...
      If HSIS.BDClasse = 4 Then
        ' Builds a per-account sum over CONTABIL_TRAB. The extra columns selected depend on
        ' cstCaractOrganiz, so that dsettrb exposes the fields read when the entry is filled.
        sql = "SELECT sum(Cast(cttValor as double)) AS VLR"
        sql = sql & ",sum(Cast(cttRefer as double)) AS VLRRef"
      Else
        sql = "SELECT sum(cttValor) AS VLR"
        sql = sql & ",sum(cttRefer) AS VLRRef"
      End If

      ' Characteristics that need the working cost center.
      If dset.Fields("cstCaractOrganiz").Value = 1 Or dset.Fields("cstCaractOrganiz").Value = 3 Or
          dset.Fields("cstCaractOrganiz").Value = 5 Or
         dset.Fields("cstCaractOrganiz").Value = 7 Or dset.Fields("cstCaractOrganiz").Value = 9 Or
          dset.Fields("cstCaractOrganiz").Value = 10 Or
         dset.Fields("cstCaractOrganiz").Value = 12 Or dset.Fields("cstCaractOrganiz").Value = 14 Or
          dset.Fields("cstCaractOrganiz").Value = 15 Or
         dset.Fields("cstCaractOrganiz").Value = 16 Or dset.Fields("cstCaractOrganiz").Value = 19 Or
          dset.Fields("cstCaractOrganiz").Value = 22 Or
         dset.Fields("cstCaractOrganiz").Value = 23 Then _
        sql = sql & ", cttCodCentroCusto"
      ' Characteristics 8, 9 and 19 also need the branch.
      If dset.Fields("cstCaractOrganiz").Value = 8 Or dset.Fields("cstCaractOrganiz").Value = 9 Or
        dset.Fields("cstCaractOrganiz").Value = 19 Then sql = sql & ", cttNroFilial"
      ' Characteristics 10 to 13 need the labor code.
      If dset.Fields("cstCaractOrganiz").Value = 10 Or dset.Fields("cstCaractOrganiz").Value = 11 Or
        dset.Fields("cstCaractOrganiz").Value = 12 Or
         dset.Fields("cstCaractOrganiz").Value = 13 Then _
        sql = sql & ", cttCodMaoObra"
      ' Characteristics 17 to 19 need the person.
      If dset.Fields("cstCaractOrganiz").Value = 17 Or dset.Fields("cstCaractOrganiz").Value = 18 Or
         dset.Fields("cstCaractOrganiz").Value = 19 _
       Then sql = sql & ", cttCodPessoa"

      ' Characteristic 23 also needs the lotation.
      If dset.Fields("cstCaractOrganiz").Value = 23 Then _
        sql = sql & ", cttCodLotacao"

      sql = sql & " FROM CONTABIL_TRAB"
      sql = sql & " WHERE cttCodEmpresa = '" & HSIS.CodEmpresa & "'"
      ' Only working entries of the current master account are summed.
      sql = sql & " AND cttCodContaEstrutMestra = '" & dset.Fields("cstCodContaEstrutMestra").Value & "'"

      '--- Orgs desconsiderando Carac.Funcionais...Orgs com Filiais+Lotação
      Select Case dset.Fields("cstCaractOrganiz").Value
        Case 5, 6, 16
          ' Characteristics 5, 6 and 16 restrict to the detail's branch; 7 and 20 restrict to the
          ' detail's branch and cost center.
          sql = sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value
        Case 7, 20
          sql = sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value & " AND cttCodCentroCusto ='" & dset.Fields("ccoCaracOrgCentroCusto").Value & "'"
      End Select
      ' Each functional characteristic flagged with 1 on the structure filters by the detail's
      ' value and is appended to the GROUP BY below.
      If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then _
        sql = sql & " AND cttTipoSalar = '" & dset.Fields("ccoCaracFuncTipoSalar").Value & "'"
      If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then _
        sql = sql & " AND cttCodReceb = '" & dset.Fields("ccoCaracFuncCodReceb").Value & "'"
      If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then _
        sql = sql & " AND cttTipoPessoa = '" & dset.Fields("ccoCaracFuncTipoPessoa").Value & "'"
      If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then _
        sql = sql & " AND cttCodMaoObra = '" & dset.Fields("ccoCaracFuncCodMaoObra").Value & "'"
      Select Case dset.Fields("cstCaractOrganiz").Value
        ' Grouping per characteristic: one accounting entry is produced per resulting row. For
        ' example, characteristic 9 gives one entry per branch and cost center pair, and 2 or 4
        ' give a single company total.
        Case 1, 3
          sql = sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto"
        Case 2, 4
          sql = sql & " GROUP BY cttCodEmpresa"
        Case 5, 7, 9, 16, 20
          sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto"
        Case 6, 8
          sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial"
        Case 10, 12
          sql = sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto, cttCodMaoObra"
        Case 11, 13
          sql = sql & " GROUP BY cttCodEmpresa, cttCodMaoObra"
        Case 14, 15
          sql = sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto"
        Case 17, 18
          sql = sql & " GROUP BY cttCodEmpresa, cttCodPessoa"
        Case 19
          sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodPessoa"
        Case 22
          sql = sql & " GROUP BY cttCodEmpresa,  cttCodCentroCusto"
        Case 23
          sql = sql & " GROUP BY cttCodEmpresa,  cttCodLotacao, cttCodCentroCusto"
      End Select
      ' The flagged functional fields are appended to the GROUP BY so that each value combination
      ' becomes its own entry.
      If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then _
        sql = sql & " ,cttTipoSalar"

      If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then _
        sql = sql & " ,cttCodReceb"

      If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then _
        sql = sql & " ,cttTipoPessoa"

      If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then _
        sql = sql & " ,cttCodMaoObra"

      ' Each aggregated row is written as one accounting entry.
      dsettrb = HSIS.BDConexao.Execute(sql, , 0)
      Do While Not dsettrb.EOF
        '3.5) Gravação do arquivo de lançamentos contábeis...
        'Insere na tabela de Lcts os dados da Mestra
        With oLcCont
          ' Header fields shared by every entry of the account: company, competence, plan, master
          ' and detail accounts, and nature.
          .CodEmpresa = HSIS.CodEmpresa
          .DataCompet = llCompetencia
          .CodPlanoContas = CStr(vrTpPlanoUtl)
          .CodContaEstrutMestra = dset.Fields("cstCodContaEstrutMestra").Value
          .CodContaEstrutDetalhe = dset.Fields("ccoCodContaEstrutDetalhe").Value
          .Natureza = dset.Fields("cstNatureza").Value

          '--- Iniciando as variáveis dos centros de custos e conta contábeis...
          .CentroCustoDebito = Space(17)
          .CentroCustoCredito = Space(17)
          .CodContabCredito = ""
          .CodContabDebito = ""

          .CodigoArea = ""
          .DenominacaoArea = ""

          '--- Para o CST0068 (portuário) pego o apoio das variáveis...
          .CentroCustoApoio = ""
          ' Nature "1" puts the exported account code on the debit side; otherwise it goes to the
          ' credit side. The characteristic then decides which cost center goes on each side.
          If .Natureza = "1" Then
            '--- Com débito na mestra, pegar o código "Conta contábil a debitar" do detalhes (ccoCodContabilExportado)...
            .CodContabDebito = dset.Fields("ccoCodContabilExportado").Value

            ' Characteristics 1, 3, 5 and 7 debit the working cost center. Characteristic 5, and 7
            ' only for CST0028, put the detail's branch on the credit side.
            If dset.Fields("cstCaractOrganiz").Value = 1 Or
                dset.Fields("cstCaractOrganiz").Value = 3 Or
                dset.Fields("cstCaractOrganiz").Value = 5 Or
                dset.Fields("cstCaractOrganiz").Value = 7 Then
              .CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value

              '---- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value

              ' CST0016 jumps straight to the value assignment; the remaining center assignments
              ' are skipped, but the entry is still saved.
              Select Case HSIS.CustomID
                Case "CST0016"
                  GoTo ReadNextDetContCtbl
              End Select

              If dset.Fields("cstCaractOrganiz").Value = 5 Then _
                .CentroCustoCredito = dset.Fields("ccoCaracOrgFilial").Value

              If dset.Fields("cstCaractOrganiz").Value = 7 And HSIS.CustomID = "CST0028" Then _
                .CentroCustoCredito = dset.Fields("ccoCaracOrgFilial").Value
              '--- Continua a processar a transação...
            ElseIf dset.Fields("cstCaractOrganiz").Value = 6 Then
              '--- CST0016
              Select Case HSIS.CustomID
                Case "CST0016"
                  GoTo ReadNextDetContCtbl
              End Select
              '-------------------------------------------------------
              .CentroCustoCredito = dset.Fields("ccoCaracOrgFilial").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 8 Then
              ' Characteristic 8 debits the working branch.
              .CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 9 Then
              ' Characteristic 9 debits the branch and credits the cost center.
              .CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value
              .CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
              '---- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 10 Then
              ' Characteristics 10 and 12 debit the cost center and credit the labor code. CST0019
              ' uses the first five characters of the labor description instead.
              .CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
              '---- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
              If CTLib.P_CstGlb <> "CST0019" Then
                .CentroCustoCredito = dsettrb.Fields("cttCodMaoObra").Value
              Else
                .CentroCustoCredito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
              End If
            ElseIf dset.Fields("cstCaractOrganiz").Value = 11 Then
              ' Characteristics 11 and 13 debit only the labor code, with the same CST0019
              ' substitution.
              If CTLib.P_CstGlb <> "CST0019" Then
                .CentroCustoDebito = dsettrb.Fields("cttCodMaoObra").Value
              Else
                .CentroCustoDebito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
              End If
            ElseIf dset.Fields("cstCaractOrganiz").Value = 12 Then
              .CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
              '---- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
              If CTLib.P_CstGlb <> "CST0019" Then
                .CentroCustoCredito = dsettrb.Fields("cttCodMaoObra").Value
              Else
                .CentroCustoCredito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
              End If
            ElseIf dset.Fields("cstCaractOrganiz").Value = 13 Then
              If CTLib.P_CstGlb <> "CST0019" Then
                .CentroCustoDebito = dsettrb.Fields("cttCodMaoObra").Value
              Else
                .CentroCustoDebito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
              End If
            ElseIf dset.Fields("cstCaractOrganiz").Value = 14 Or dset.Fields("cstCaractOrganiz").Value = 15 Then
              ' Characteristics 14 and 15 debit the parent result of the working cost center.
              .CentroCustoDebito = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
            ElseIf dset.Fields("cstCaractOrganiz").Value = 16 Then
              .CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
              '--- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 17 Or
                dset.Fields("cstCaractOrganiz").Value = 18 Then
              ' Characteristics 17 and 18 debit the person code.
              .CentroCustoDebito = dsettrb.Fields("cttCodPessoa").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 19 Then
              'CST0053
              .CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value & "%" & dsettrb.Fields("cttCodPessoa").Value
              ' Characteristic 19 debits branch "%" person and credits the cost center.
              .CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 20 Then
              ' Characteristic 20 takes both centers from the detail account, not from the working
              ' data.
              .CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value
              .CentroCustoCredito = dset.Fields("ccoCaracOrgCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 22 Then
              .CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 23 Then
              ' Characteristic 23 debits the cost center and credits the originating lotation.
              .CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
              '---- Para o CST0053 pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
              '---- lotação de origem
              .CentroCustoCredito = dsettrb.Fields("cttCodlotacao").Value
            End If
          Else
            '--- Com crédito na mestra, pegar o código "Conta contábil a creditar" do detalhes (ccoCodContabilExportado)...
            .CodContabCredito = dset.Fields("ccoCodContabilExportado").Value

            ' Credit nature mirrors the debit rules for characteristics 1 to 16. For 9, 17, 18,
            ' 19, 20, 22 and 23 the sides are assigned as on the debit path.
            If dset.Fields("cstCaractOrganiz").Value = 1 Or
                dset.Fields("cstCaractOrganiz").Value = 3 Or
                dset.Fields("cstCaractOrganiz").Value = 5 Or
                dset.Fields("cstCaractOrganiz").Value = 7 Then
              .CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value

              '---- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value

              ' CST0016 skips the remaining center assignments here as well.
              Select Case HSIS.CustomID
                Case "CST0016"
                  GoTo ReadNextDetContCtbl
              End Select

              ' For characteristic 5, and 7 only for CST0028, the detail's branch goes on the
              ' debit side.
              If dset.Fields("cstCaractOrganiz").Value = 5 Then _
                .CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value

              If dset.Fields("cstCaractOrganiz").Value = 7 And HSIS.CustomID = "CST0028" Then _
                .CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value

              '--- Continua a processar a transação...
            ElseIf dset.Fields("cstCaractOrganiz").Value = 6 Then
              '--- CST0016
              Select Case HSIS.CustomID
                Case "CST0016"
                  GoTo ReadNextDetContCtbl
              End Select

              .CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 8 Then
              .CentroCustoCredito = dsettrb.Fields("cttNroFilial").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 9 Then
              .CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value
              .CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value

              '---- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 10 Then

              ' Characteristics 10 and 12 on the credit side put the labor code on the debit side
              ' and the cost center on the credit side.
              If CTLib.P_CstGlb <> "CST0019" Then
                .CentroCustoDebito = dsettrb.Fields("cttCodMaoObra").Value
              Else
                .CentroCustoDebito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
              End If

              .CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value

              '---- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 11 Then
              If CTLib.P_CstGlb <> "CST0019" Then
                .CentroCustoCredito = dsettrb.Fields("cttCodMaoObra").Value
              Else
                .CentroCustoCredito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
              End If
            ElseIf dset.Fields("cstCaractOrganiz").Value = 12 Then

              If CTLib.P_CstGlb <> "CST0019" Then
                .CentroCustoDebito = dsettrb.Fields("cttCodMaoObra").Value
              Else
                .CentroCustoDebito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
              End If

              .CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value

              '---- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 13 Then
              If CTLib.P_CstGlb <> "CST0019" Then
                .CentroCustoCredito = dsettrb.Fields("cttCodMaoObra").Value
              Else
                .CentroCustoCredito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
              End If
            ElseIf dset.Fields("cstCaractOrganiz").Value = 14 Or dset.Fields("cstCaractOrganiz").Value = 15 Then
              ' Characteristics 14 and 15 credit the parent result of the working cost center.
              .CentroCustoCredito = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
            ElseIf dset.Fields("cstCaractOrganiz").Value = 16 Then
              .CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value

              '---- Para o CST0068 (portuário) pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 17 Or
                dset.Fields("cstCaractOrganiz").Value = 18 Then
              .CentroCustoDebito = dsettrb.Fields("cttCodPessoa").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 19 Then
              .CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value & "%" & dsettrb.Fields("cttCodPessoa").Value
              .CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 20 Then
              .CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value
              .CentroCustoCredito = dset.Fields("ccoCaracOrgCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 22 Then
              .CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
            ElseIf dset.Fields("cstCaractOrganiz").Value = 23 Then
              .CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value

              '---- Para o CST0053 pego o apoio das variáveis...
              .CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value

              '---- lotação de origem
              .CentroCustoCredito = dsettrb.Fields("cttCodlotacao").Value
            End If
          End If

' Reached normally or by the CST0016 jump. Value and reference are the sums of the aggregated row.
ReadNextDetContCtbl:
          .ValorLancamento = CDbl(oLib.CR_fFormataValor(dsettrb.Fields("VLR").Value))
          .ReferenciaLancamento = CDbl(oLib.CR_fFormataValor(dsettrb.Fields("VlrRef").Value))
          ' CST0068 looks up the area and section of the main lotation of the support cost center,
          ' when one was set.
          If HSIS.CustomID = "CST0068" Then
            If Trim(.CentroCustoApoio) <> "" Then
              '--- buscar a área da lotação principal do CCusto apoio...
              sLotacaoArea = oModObj.CR_f77GetCodLotacao(P_EmpLotac, .CentroCustoApoio)
              iRetAux = oModObj.CR_f77GetCodNomeCadArea(P_EmpLotac, sLotacaoArea, sArea, sSecao)
              .CodigoArea = sArea
              .DenominacaoArea = sSecao
            End If
          End If
          ' CST0041 records the chosen group and sDenomCResultado as the area, or blanks both when
          ' no group was given.
          If HSIS.CustomID = "CST0041" Then
            If Trim(txGrupo.Text) <> "" Then
              .CodigoArea = txGrupo.Text
              .DenominacaoArea = sDenomCResultado
            Else
              .CodigoArea = ""
              .DenominacaoArea = ""
            End If
          End If

          '--- buscando a descrição do histórico...
          If dset.Fields("ccoCodHistorico").Value <> iLastCodHist Then
            ' The history text is fetched only when the code differs from the previous account's.
            sComplHist = fGetDescrHist(dset.Fields("ccoCodHistorico").Value)
            iLastCodHist = dset.Fields("ccoCodHistorico").Value
          End If
          sCodHistoricoPsq = ""
          ' Characteristics 17 and 18 prefix the history with registration and name, read from
          ' oModObj after CR_fGetNomePessoa; the call's own return value is replaced.
          If dset.Fields("cstCaractOrganiz").Value = 17 Or
              dset.Fields("cstCaractOrganiz").Value = 18 Then
            sCodHistoricoPsq = oModObj.CR_fGetNomePessoa(dsettrb.Fields("cttCodPessoa").Value)
            sCodHistoricoPsq = oModObj.CR_retMatricula & "-" & oModObj.CR_retNomePessoa & " - "
          End If
          If dset.Fields("cstCaractOrganiz").Value = 19 Then
            ' For characteristic 19, CST0053 builds the prefix from CPF, name and cost center;
            ' other customizations use registration and name.
            If CTLib.P_CstGlb = "CST0053" Then
              'CST0053
              sCodCPF = oModObj.CR_fBuscaCPF(dsettrb.Fields("cttCodPessoa").Value)
            End If
            sCodHistoricoPsq = oModObj.CR_fGetNomePessoa(dsettrb.Fields("cttCodPessoa").Value)
            If CTLib.P_CstGlb = "CST0053" Then
              'CST0053
              sCodHistoricoPsq = sCodCPF & "-" & oModObj.CR_retNomePessoa & "-" & dsettrb.Fields("cttCodCentroCusto").Value & " - "
            Else
              sCodHistoricoPsq = oModObj.CR_retMatricula & "-" & oModObj.CR_retNomePessoa & " - "
            End If
          End If
          ' Final history text: the per-person prefix, when any, followed by the history
          ' description.
          .DescrHistorico = sCodHistoricoPsq & sComplHist

          '--- buscando a descrição do C O M P L E M E N T O  d.Hist.
          If IsDBNullToDouble(dset.Fields("ccoCodComplHistorico").Value) <> iLastComplHist Then
            ' A null complement code is turned into a number by IsDBNullToDouble before the cached
            ' comparison and the lookup.
            sDescrComplHist = fGetDescrComplHist(CStr(IsDBNullToDouble(dset.Fields("ccoCodComplHistorico").Value)))
            iLastComplHist = IsDBNullToDouble(dset.Fields("ccoCodComplHistorico").Value)
          End If
          ' These customizations append " * " and the processed branch to the complement.
          If CTLib.P_CstGlb = "CST0033" Or CTLib.P_CstGlb = "CST0006" Or CTLib.P_CstGlb = "CST0112" Then
            'Inclui o código da Filial processada após o complemento do histórico
            .DescrComplHist = sDescrComplHist & " * " & iFilial
          Else
            .DescrComplHist = sDescrComplHist
          End If
          ' Characteristics 14 and 15 save with mode 0; all others use mode 1.
          If dset.Fields("cstCaractOrganiz").Value = 14 Or
              dset.Fields("cstCaractOrganiz").Value = 15 Then
            .Salva(0)
          Else
            .Salva(1)
          End If
        End With
        ' Moves to the next aggregated row of the current account.
        dsettrb.MoveNext()
        DoEvents6()
      Loop

      ' Progress grows by one account step. With 250 accounts, the 100th account shows 40.
      iContador = iContador + 1
      '--- mostra o progresso...
      sTitAtual1 = "Geração Contabilização..."
      iTotal = 1
      sTitAtual2 = "Processando..."
      sCodAtual = "Fase 2/2"
      lContador = iContador * fCRtoGrid
      iRetFunc = CR_fSetProgresso(sTitAtual1, iTotal, sTitAtual2, sCodAtual, lContador)

      ' Moves to the next account of the structure.
      dset.MoveNext()
    Loop

    ' Phase 2 is done; the progress window is closed before any report is printed.
    CR_sResetProgresso()
    DoEvents6()

    '--- se gerou contabilização definitiva, imprimir...
    If opGeracao(0).Value = False Then
      ' Prints the report for plan vrTpPlanoUtl and the competence, logging on with the registered
      ' connection data.
      Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
      wFormCCu = "{CONTA_ESTRUTURA.cstCodEmpresa} = '" & P_EmpPlnContbl & "' and {CONTA_ESTRUTURA.cstCodPlanoContas} = '" & vrTpPlanoUtl & "'"
      wFormCCu = wFormCCu & " AND {LANCAMENTO_CONTABIL.lctCodEmpresa} = '" & HSIS.CodEmpresa & "' AND  {LANCAMENTO_CONTABIL.lctDataCompet} = " & llCompetencia

      ' For opGeracao(2), the cost center company must be the configured one or blank, so rows
      ' without a cost center still appear.
      If opGeracao(2).Value = True Then
        '--- Se for somente registros de CC's, quer as filiais, ao menos, c/ CC.Mestras...
        wFormCCu = wFormCCu & " AND {CENTRO_CUSTO.ccuCodEmpresa} in ['" & P_EmpCCusto & "', '']"
      End If
      Report1.SelectionFormula = wFormCCu
      ' Report formulas pass the company name with quotes doubled, the print masks built earlier,
      ' the competence and the auxiliary plan text.
      Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
      Report1.SetFormula("maskImpCtaEstrut= '" & sCodContaCta & "'", 1)
      Report1.SetFormula("maskImpCCu= '" & sCodCCustoCta & "'", 2)
      Report1.SetFormula("DtCompetAux= '" & lsDtCompet & "'", 3)
      Report1.SetFormula("PlanoContas= '" & txTpPlanoAux.Text & "'", 4)
      ' The report file follows the option: opGeracao(1) uses rrctfi, opGeracao(2) uses rrctcc,
      ' and any other uses rrctpr.
      If opGeracao(1).Value Then
        Report1.ReportFileName = CR_f76MontaNomeExterno("rrctfi", False, 0)
      ElseIf opGeracao(2).Value = True Then
        Report1.ReportFileName = CR_f76MontaNomeExterno("rrctcc", False, 0)
      Else
        Report1.ReportFileName = CR_f76MontaNomeExterno("rrctpr", False, 0)
      End If

      ' A print failure only shows the error; the audit record is still written.
      If Not Report1.Action(1) Then
        iRetFunc = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
      End If

      sql = "DELETE FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = '" & P_EmpPlnContbl & "'"
      sql = sql & " AND cstCodPlanoContas = '" & vrTpPlanoAux & "'"
      sql = "DELETE FROM CONTA_CONTABIL WHERE ccoCodEmpresa = '" & P_EmpPlnContbl & "'"
      sql = sql & " AND ccoCodPlanoContas = '" & vrTpPlanoAux & "'"
      sql = "DELETE FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodEmpresa = '" & P_EmpRubrica & "'"
      sql = sql & " AND gcoCodGrupo = " & vrCodGrupo
      sql = sql & " AND gcoCodPlanoContas = '" & vrTpPlanoAux & "'"
      sql = "DELETE FROM LANCAMENTO_CONTABIL WHERE lctCodEmpresa = '" & HSIS.CodEmpresa & "'"
    End If

    '--- GRV. LOG AUDITORIA
    oAudit.CR_Registra("Geração da Contabilização/Compet.:" & txeCompet.FormattedText)

' Common exit for aborts inside processing; it restores the default pointer.
Finaliza:
    VisualBasic6_Support.Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    Exit Sub

ErrorHandler: 'ERROR HANDLER
    ' CR_TrataErros decides the recovery. 4 retries the failing statement and 5 continues after
    ' it. Any other value closes the progress window and ends at Finaliza.
    iRetFunc = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Geração Contabilização")
    Select Case iRetFunc
      Case 4 : Resume
      Case 5 : Resume Next
    End Select
    CR_sResetProgresso()
    Resume Finaliza
    Resume

  End Sub

End Class
