' Turns payroll results into accounts-payable integration records when cmdGeraCtbl is clicked. It
' first checks the form inputs and builds the filial, payment-species and payroll-sheet lists,
' then handles each selected company in three phases under one generation key (DataChave,
' HoraChave). Phase 1 splits each grouped payroll amount by cost-center share, then by account-row
' percentage, and saves work lines through oCtTrab. Phase 2 rereads those work lines per species
' and account, writes details through oMovFDet and headers through GravaHeader, and stores each
' species' next title number. Phase 3 marks the source payroll rows; TrataErro undoes the current
' company.
Option Strict Off
Option Explicit On

Imports VBLibrary
Imports VBLibrary.VBRUN

Partial Friend Class f77GeraIntegracaoCPagarNew
    Inherits VB6Form

    ''' <summary>
    ''' Input checks run before anything is read or written and stop at the first failure. Each
    ''' shows a message, switches SSTab1 to the tab holding the field and, where the code does so,
    ''' focuses it. Message 743, shown while FolhaAberta is set, cancels on Yes and carries on with
    ''' No. The start and end dates must be both filled or both empty; when both are empty they
    ''' later become the first and last day of the competence month read from lsDtCompet.
    ''' </summary>
    Private Sub cmdGeraCtbl_Click() Handles cmdGeraCtbl.Click
        Dim tpfil As New Stack(Of Integer)
10000:  On Error GoTo TrataErro
        ' Progress step per item: 100 divided by the item count, so countreg * wPercentual is a
        ' percentage. Phase 2 sets it from the account count of a species and phase 3 from the
        ' payroll row count; with 400 rows it is 0.25, and row 100 shows 25. A zero count leaves
        ' the previous step in place, and the undo's progress reuses whichever step was set last.
        Dim wPercentual As Single
        ' Running sum of the pieces already handed out by the cost-center split of the current
        ' payroll amount. When the accumulated mapParticipacao, rounded to 2 places, reaches
        ' exactly 100, that row gets dFolhaVal minus this sum instead of its truncated share, so
        ' the pieces add back to the whole. Example: 100.00 at 33.33, 33.33 and 33.34 percent
        ' gives 33.33, 33.33 and then 100.00 - 66.66 = 33.34, after which both sums return to 0.
        Dim wTotalRateioCalculado As Double
        ' Shares already used in the current split; a row whose own share is 100 while this is 0
        ' takes dFolhaVal whole.
        Dim wPercentualCalculado As Double
        ' Same remainder scheme one level down: the cost-center piece dFolhaRateio is spread over
        ' the subgroup's account rows by vtPercentual. Example: 33.33 at 50 and 50 percent gives
        ' trunc(16.665) = 16.66 for the first row, then 33.33 - 16.66 = 16.67 for the second, and
        ' the sums are cleared.
        Dim wTotalRateioFilial As Double
        ' Account-row percentages used so far for the current dFolhaRateio; when adding the next
        ' row's vtPercentual gives 100, that row takes the remainder.
        Dim wPercentualFilial As Double
        ' Result of fPsqFF for the current person; -1 resets the progress bar and ends the run at
        ' fim. It is reassigned only when the person changes and P_CstGlb is not "CST0004". With
        ' "CST0004" the five salary fields are emptied instead and this value keeps what it held
        ' (0 at start). It is tested on every account row.
        Dim iCCCCodPessoa As Short
        ' Person whose lookups (transfer check and fPsqFF) are in effect, starting at 0. Each
        ' account row compares it with lCodPessoaPsq, and both lookups rerun only on a change.
        ' Because sqlea orders by company, filial, lotação and then person, the rows of one person
        ' inside a lotação arrive together, and only the first account row of the first such row
        ' pays for the lookups.
        Dim lCodPessoa As Integer
        ' Scratch value reused for message answers, InStr positions, the filial count while
        ' vFilial grows and CR_fSetProgresso results.
        Dim i As Short
        ' Position of the first dash while a lstFilial entry is parsed, later a count of checked
        ' grid rows. An entry such as "001 - 3 - Matriz" gives vEmpresa "001" (trimmed text before
        ' the first dash) and vFilial " 3 " (text between the first two dashes, untrimmed), which
        ' the filial filter places unquoted. Index 0 of both arrays stays unused; with no entry
        ' selected, every entry is taken.
        Dim s As Short
        ' Row index for the grids and lists. In grEspPg and grCot a row counts as chosen when its
        ' column 2 picture is the very object picOk.Picture, an Is test rather than a picture
        ' comparison. Each grid is walked twice, first to size the arrays and then to fill them
        ' from index 1, so index 0 stays empty. No checked species gives message 853; no checked
        ' sheet gives message 854.
        Dim x As Short
        ' Last data row of a grid (Rows - 1, with row 0 as the header), later the Count(*) result
        ' of the phase 2 and phase 3 queries.
        Dim y As Integer
        ' Sheet type from CR_fGetTipoFolha for each checked grCot row, stored in vtTpFol and
        ' passed with column 6 to CR_fCaracFolhaNum. Type 2 sheets are matched by code and
        ' characteristic alone; any other type must also match the row's vigência start and end
        ' dates. vtCodFolha joins the text left of the first "." with the last two characters, so
        ' "7.05" becomes "705"; vtCompetencia is built the same way around "/".
        Dim iTipoFolha As Short
        ' Cost-center piece of the current row's VLM after the first split; every account row of
        ' the subgroup divides this same value.
        Dim dFolhaRateio As Double
        ' Counter reused by every phase. Phase 1 counts saved work lines, updating progress every
        ' 100; a 0 at the end shows message 16 and jumps to ProxEmpresa. Phase 2 counts accounts,
        ' phase 3 counts marked rows and the undo counts unmarked rows. Phase 2 resets it only
        ' when an account count is nonzero.
        Dim countreg As Integer
        ' VLM of the row, the grouped sum of scaled payroll values read through CR_fFormataValor;
        ' it is the amount the cost-center split divides.
        Dim dFolhaVal As Double
        ' VLR, the reference sum built the same way. Only account rows grouped "P" or "PA" receive
        ' it as Refer, and neither percentage split touches it.
        Dim dRefer As Double
        ' Character position, 1 to 30, while sMask and sCtResumo are read.
        Dim ccid As Short
        ' Display form of the reduced mask, built from sMask by the first loop below: "@" becomes
        ' "X", "\" is dropped and any other character is copied. Example: "@@.@\-@ " gives
        ' "XX.X-X", the trailing space ending the read.
        Dim sRet As String = ""
        ' Filled with sMask by CR_fGetMascEdicao(16, ...); a result above 0 stops the run with
        ' message 33.
        Dim sMascara As String = ""
        Dim sMask As String = ""
        ' Built from sCtResumo by the second loop, with the same rules as sRet.
        Dim sDenom As String = ""
        ' Filled with sCtResumo by CR_fGetMascEdicao(10, ...); a result above 0 stops the run with
        ' message 36.
        Dim sCtNatureza As String = ""
        Dim sCtResumo As String = ""
        ' Full query text for phase 2's account list. Sql holds the shared FROM and WHERE, so the
        ' Count(*) that sets wPercentual and the SELECT * read the same rows. The accounts are
        ' those of the species' own plan and master account that also belong to vrTpPlanoUtl and
        ' to company "000" or this one, ordered by master and detail code.
        Dim sComp As String = ""
        Dim sMsgAux As String = ""
        ' Last day of the competence month from CR_fUltimoDiaMes. dtFim uses it unpadded and dataf
        ' formats it "0#"; both are then reformatted as dd/mm/yyyy.
        Dim UltimoMes As Short
        ' Transfer result for the current person: 0 means no transfer, -1 a failure that ends the
        ' run at fim, any other value a transfer. It is reset to 0 and recomputed only when the
        ' person changes: through fVerifTransf when iCtblTransf is 1, or fVerifFFTransf when it is
        ' 2. With 0 it stays 0.
        Dim bAlterouFila As Short
        ' Index into the account-row arrays (vtCodGrupamento, vtPercentual, vtCodContaEstrutMestra
        ' and the others) for the row's subgroup, running from vtCSGI to vtCSGF of grrCodSubGrupo.
        ' A subgroup above UBound(vtCSGI) stops the run with a message. An index of 0 is skipped,
        ' so a subgroup with both bounds at 0 gives no work line. An empty vtCodContaEstrutMestra
        ' stops the run.
        Dim byFilial As Short
        ' True keeps the row's own filial, lotação, cost center, project and activity. False
        ' substitutes iNroFilialGer, sCodLotacGer and, when it is not empty, sCodCCustoGer, and
        ' keeps the row's own project and activity as True does.
        ' Rules: iCtblTransf 0 always gives True. With 1, it is False only for
        ' grouping "PA" when a transfer applies. With 2 and no transfer, "P", "PA" and "PDC" rows
        ' are skipped; with a transfer, "PDD" rows are skipped and "PA" gives False.
        Dim BCompara As Boolean
        ' Grouping code of the account row, upper-cased and trimmed, so the tests against "P",
        ' "PA", "PDC" and "PDD" ignore case and padding.
        Dim sCodGrupoFal As String = ""
        ' CPF from CR_fBuscaCPF, cut to 11 characters. Like the other person fields it is filled
        ' only for GeracaoTitulo 0, where the supplier type is "I" and the supplier code is what
        ' CR_fGetCampoUsuario returns with 9901. Other species get type "G" and the species'
        ' CodFornecedor.
        Dim wCPF As String = ""
        ' Shared output buffer for lookups such as CR_fGetParamGEF, CR_f77GetDescrFinanc and
        ' CR_fGetNomeCCusto. Each use reads it right after the call that fills it and cuts it to
        ' the field width, such as 17 for codes and 70 for names.
        Dim sCampoAux As String = ""
        ' Calendar of the company and filial from fBuscaCalendario. In phase 1 it feeds
        ' CR_f77AjustaVectoTitulo. In phase 2 both fields are blanked for every detail line and
        ' refilled only when the species has UtilizaCalendario = 1, so such a line never carries a
        ' calendar left over from an earlier line.
        Dim sCalend_Cod As String = ""
        Dim sCalend_Den As String = ""
        ' Line number inside the current title. It is incremented before each detail line, set to
        ' 0 at each species start and after each species, and forced to 1 before GravaDetalhe when
        ' GeraHeader is 3. It is passed to every GravaHeader call.
        Dim ByLinha As Integer
        ' Base due date, chosen by a flout code in the same way in both phases (vtFloutDtTitulo of
        ' the account row in phase 1, FloutDtTitulo of the species in phase 2). 0 takes dtFim, the
        ' last day of the competence month; 1 the row's payment date (rtpDataPagto or
        ' cttDataPagto); 2 DataChave, the run's date; anything else the txeDtProcessamento text.
        ' It is an Object because it holds either a formatted string or a database value.
        Dim wDtTitulo As Object = Nothing
        ' Date that goes on the record. In phase 1, when vtUtilizaCalendario is 1,
        ' CR_f77AjustaVectoTitulo fills it from wDtTitulo, the filial's calendar and the account
        ' row's flout days, sign and payment mode; otherwise wDtTitulo is used directly. DataHora
        ' then appends the formatted DataPagto to DataChave & HoraChave. In phase 2 it is
        ' wDtTitulo unchanged, compared with gDtLctoAux to break titles and written as
        ' ID_DATA_VENCIMENTO.
        Dim wgaux As Object = Nothing
        ' Last situation of the person from CR_fGetUltSitPessoa; its first two characters go to
        ' ID_SITUACAO_COLABORADOR, and fGetNomeUltSit gives the name from the full value.
        Dim sSituacao_Colab As String = ""
        Dim sSituacao_Colab_Den As String = ""
        ' Running sum of the VLR of the detail lines built since the species started. It is
        ' cleared at each species start and end and passed to every GravaHeader call. With
        ' GeraHeader 3, each detail's ID_VALOR is replaced by this running sum and .Salva is not
        ' called. The single line that GravaDetalhe writes before a header therefore carries the
        ' sum as it stood at the title's last line.
        Dim dTotCredito As Double
        ' FROM and WHERE of the phase 1 query. Phase 3 reuses it with wControleSituacao, so a
        ' condition added here also narrows which payroll rows are marked, and so unmarked by the
        ' undo.
        Dim wFrom As String = ""
        ' GROUP BY list followed by an ORDER BY with the same columns. The order keeps a person's
        ' rows together within a filial and lotação, which the lCodPessoa test relies on. Rows
        ' sharing person, subgroup, project and activity follow one another by cost center. With
        ' F_TrRubSubGrupo the rubric code sits between subgroup and project in both lists.
        Dim sqlea As String = ""
        ' Filter on the integration mark: opRegAlvo(0) takes rows never integrated (null or 0),
        ' and opRegAlvo(1) takes rows already integrated (1). With neither option set it stays "".
        ' It is applied to the phase 1 query and, together with wFrom, to the phase 3 count,
        ' marking and dsetMarca queries.
        Dim wControleSituacao As String = ""
        ' The payroll rows of the current company as phase 3 finds them, before it marks them;
        ' Nothing until then. The undo sets back to 0 those that were not integrated yet.
        Dim dsetMarca As ADODB.Recordset
        ' User name from CR_f77BuscaNomeUsr for HSIS.UsrNome; it and wEMAIL are cut to 70
        ' characters on every detail line.
        Dim wUsrNome As String = ""
        Dim wEMAIL As String = ""
        ' Number of payment species of the current company whose InicNroSeqTitulo was saved. The
        ' undo walks vtCodEspecieProc from 1 to this count and gives each species the start number
        ' that vtNroSeqTituloProc keeps beside it.
        Dim iEspProc As Short
        ' Start number each processed species had when this company read it (NroSeqTituloOriginal:
        ' InicNroSeqTitulo, or 0 when that is null or not numeric). After a species,
        ' InicNroSeqTitulo is saved as NroSeqTitulo when GeracaoTitulo is 0 and GeraHeader is 1,
        ' and as NroSeqTitulo + 1 otherwise. The undo writes the original back, so a species read
        ' at 41 returns to 41.
        Dim vtNroSeqTituloProc() As Integer
        Dim sEmailAprov As String = ""
        ' Output stage: 0 before any output, 1 once phase 1 rows exist, 2 once a payment species
        ' has finished.
        Dim TipoFile As Short
        ' Last master account code seen on an account with characteristic 25 or 26. An account of
        ' either characteristic whose code equals it goes straight to ProxConta, and the accounts
        ' are ordered by master code, so repeats are consecutive and one master code gives one
        ' pass. It is cleared once per company, before the species loop.
        Dim sCodContaEstru As String = ""
        ' Value of one grouped work-line row; a zero sum is skipped before any detail line, title
        ' break or addition to dTotCredito.
        Dim dTotalFilialRateio As Double
        ' Company of the title open in phase 2; "" (set at each species start) means none is open
        ' yet. The first nonzero work line then only opens a title, recording its company, filial,
        ' patrimony and date, without writing a header. Work lines come ordered by their grouping
        ' columns (the GROUP BY list copied as ORDER BY), so the lines of one title arrive
        ' together, and a change in any compared field closes the previous title.
        Dim ByEmpTrb As String = ""
        ' Filial of the open title, taken from vNroFilialTrb and compared as text. A filial change
        ' closes a title only in the second break test: GeracaoTitulo 2, or GeraHeader 2 or 3. The
        ' first test, GeracaoTitulo 1 or GeraHeader 0, is checked first, compares company,
        ' patrimony and date only, and wins when both match.
        Dim ByFilialTrabTransf As String = ""
        ' Filial of the current phase 2 group where the query selects it (the group has one);
        ' else 0, as a company-level header has.
        Dim vNroFilialTrb As Object = Nothing
        ' Due date of the open title. On a break, the new date is parked in gDtLctoAux2 and wgaux
        ' briefly takes this old date, so GravaHeader writes the closing title with its own date;
        ' gDtLctoAux then takes the new one. Example: lines due on day A, A and B close the first
        ' title at the third line, dated A, and open one dated B.
        Dim gDtLctoAux As Object = Nothing
        Dim gDtLctoAux2 As Object = Nothing
        ' Patrimony code of the open title, from cttCodPatrAfetado. When the break logic runs, it
        ' is updated before the detail is filled, so the detail's ID_PATR_AFETACAO_CODIGO carries
        ' the code of the title it joins. With GeracaoTitulo 0 and GeraHeader 1 the break logic is
        ' skipped, and the value stays as set at the species start.
        Dim ByCodPatr As String = ""
        ' History code for labour accounts (characteristic 25 or 26), read per labour code by
        ' CR_fGetCodHistMDO alongside the account and class; other accounts use ccoCodHistorico.
        ' In both cases fGetDescrHist gives ID_HISTORICO_CONTABIL.
        Dim iCodHistorico As Short
        ' Progress checkpoint for the error text. It is 1 while the phase 1 query is built and 2
        ' to 9 around its execution and loop, with 5 just before SalvaProjAtiv and 6 after it. It
        ' is 10 to 13 between phases and 14 to 18 through phase 2. With 1 the handler appends
        ' wCompetencia to the message; otherwise it appends the current Sql.
        Dim TamQuebra As Short
        ' Copy of the phase 1 filter from the competence conditions on, built in step with wFrom
        ' but without the joins, the company and the payment-date range; only the error text uses
        ' it.
        Dim wCompetencia As String = ""
        ' Index into lstEmpresa; only selected entries are processed, in list order.
        Dim icont As Short
        ' First three characters of the lstEmpresa entry. It keys the work lines, titles, filters
        ' and undo. Where P_EmpLotac, P_EmpCCusto or P_EmpPlnContbl is "000", the matching lookups
        ' use "000" instead.
        Dim sCodEmpresa As String = ""
        ' Shared status value. fVerVincLot gives -1 to stop, or 0 when a lotação lacks a
        ' cost-center link, after which a Yes answer cancels. fCargaCtaEstr gives -1 to stop, with
        ' the mouse pointer restored. A stop at either point exits before this company's data is
        ' touched.
        Dim bAchou As Short

10280:  TipoFile = 0
10285:  TamQuebra = 0
10290:  If oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = 1 Then
10295:      i = oErr.CR_Msg(535, vbCritical, "Crítica")
10300:      SSTab1.Tab = 0
10305:      txeCompet.SetFocus()
10310:      Exit Sub
10315:  End If
10320:  If oLib.CR_fValidaCompetencia(txeCompetF.FormattedText) = 1 Then
10325:      i = oErr.CR_Msg(535, vbCritical, "Crítica")
10330:      SSTab1.Tab = 0
10335:      txeCompetF.SetFocus()
10340:      Exit Sub
10345:  End If
10350:  If FolhaAberta Then
10355:      i = oErr.CR_Msg(743, vbCritical + vbYesNo, "Crítica")
10360:      If i = vbYes Then
10365:          Exit Sub
10370:      End If
10375:  End If
10380:  If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) <> "" Then
10385:      If Not VB6Methods.IsDate6(txeDataInicio.FormattedText) Then
10390:          i = oErr.CR_Msg(22, vbInformation, "Crítica")
10395:          SSTab1.Tab = 0
10400:          txeDataInicio.SetFocus()
10405:          Exit Sub
10410:      End If
10415:  End If
10420:  If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataFinal)) <> "" Then
10425:      If Not VB6Methods.IsDate6(txeDataFinal.FormattedText) Then
10430:          i = oErr.CR_Msg(22, vbInformation, "Crítica")
10435:          SSTab1.Tab = 0
10440:          txeDataFinal.SetFocus()
10445:          Exit Sub
10450:      End If
10455:  End If
10460:  If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) <> "" And Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataFinal)) = "" Then
10465:      i = oErr.CR_Msg(22, vbInformation, "Crítica")
10470:      SSTab1.Tab = 0
10475:      txeDataFinal.SetFocus()
10480:      Exit Sub
10485:  End If
10490:  If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) = "" And Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataFinal)) <> "" Then
10495:      i = oErr.CR_Msg(22, vbInformation, "Crítica")
10500:      SSTab1.Tab = 0
10505:      txeDataInicio.SetFocus()
10510:      Exit Sub
10515:  End If
10520:  If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) <> "" Then
10525:      datai = txeDataInicio.FormattedText
10530:      dataf = txeDataFinal.FormattedText
10535:  Else
10540:      datai = ""
10545:      dataf = ""
10550:  End If
10555:  If Trim(txTpPlano.Text) = "" Then
10560:      i = oErr.CR_Msg(24, vbInformation, "Crítica")
10565:      SSTab1.Tab = 0
10570:      cmdPLst(0).SetFocus()
10575:      Exit Sub
10580:  End If
10585:  If Trim(txDenomGrupo.Text) = "" Then
10590:      i = oErr.CR_Msg(24, vbInformation, "Crítica")
10595:      SSTab1.Tab = 0
10600:      cmdPLst(1).SetFocus()
10605:      Exit Sub
10610:  End If
10615:  If Not VB6Methods.IsDate6(txeDtProcessamento.FormattedText) Then
10620:      i = oErr.CR_Msg(22, vbInformation, "Crítica")
10625:      SSTab1.Tab = 0
10630:      txeDtProcessamento.SetFocus()
10635:      Exit Sub
10640:  End If

        'vetor de filial ================================
10645:  i = 0
10650:  ReDim Preserve vFilial(i)
10655:  ReDim Preserve vEmpresa(i)

        'Carrega Codigos de Empresas e Filiais Selecionadas
10660:  If lstFilial.ListCount > 0 Then
10665:      If lstFilial.SelCount <> 0 Then
10670:          For x = 0 To lstFilial.ListCount - 1
10675:              If lstFilial.Selected(x) Then
10680:                  i = i + 1
10685:                  ReDim Preserve vFilial(i)
10690:                  ReDim Preserve vEmpresa(i)
10695:                  s = InStr(1, lstFilial.List(x), "-")
10700:                  vEmpresa(i) = Trim(Mid(lstFilial.List(x), 1, InStr(1, lstFilial.List(x), "-") - 1))
10705:                  vFilial(i) = Mid(lstFilial.List(x), s + 1, InStr(s + 1, lstFilial.List(x), "-") - s - 1)
10710:              End If
10715:          Next x
10720:      Else
10725:          For x = 0 To lstFilial.ListCount - 1
10730:              i = i + 1
10735:              ReDim Preserve vFilial(i)
10740:              ReDim Preserve vEmpresa(i)
10745:              s = InStr(1, lstFilial.List(x), "-")
10750:              vEmpresa(i) = Trim(Mid(lstFilial.List(x), 1, InStr(1, lstFilial.List(x), "-") - 1))
10755:              vFilial(i) = Mid(lstFilial.List(x), s + 1, InStr(s + 1, lstFilial.List(x), "-") - s - 1)
10760:          Next x
10765:      End If
10770:  Else
            ' a lista de empresas/filiais foi gerada vazia. As vinculações não ocorreram
10775:      VB6Methods.MsgBox6("A lista de filiais está vazia. Verifique os vínculos!", vbInformation, "Seleção de Filiais")
10780:      SSTab1.Tab = 1
10785:      Exit Sub
10790:  End If
        'fim de vetor filial

        'verifica se spread de especies de pagto ========================================================================
10795:  y = grEspPg.Rows - 1
10800:  s = 0
10805:  For x = 1 To y
10810:      grEspPg.Row = x
10815:      grEspPg.Col = 2
10820:      If grEspPg.CellPicture Is picOk.Picture Then
10825:          s = s + 1
10830:      End If
10835:  Next x
10840:  ReDim vtCodEspecie(s)
10845:  s = 0
10850:  For x = 1 To y
10855:      grEspPg.Row = x
10860:      grEspPg.Col = 2
10865:      If grEspPg.CellPicture Is picOk.Picture Then
10870:          s = s + 1
10875:          grEspPg.Col = 0
10880:          vtCodEspecie(s) = grEspPg.Text
10885:      End If
10890:  Next x
10895:  If s = 0 Then
10900:      i = oErr.CR_Msg(853, vbCritical, "Crítica")
10905:      SSTab1.Tab = 3
10910:      Exit Sub
10915:  End If
10920:  ReDim vtCodEspecieProc(0)
10925:  iEspProc = 0

10930:  y = grCot.Rows - 1
10935:  s = 0
10940:  For x = 1 To y
10945:      grCot.Row = x
10950:      grCot.Col = 2
10955:      If grCot.CellPicture Is picOk.Picture Then
10960:          s = s + 1
10965:      End If
10970:  Next x
10975:  ReDim vtCodFolha(s)
10980:  ReDim vtCompetencia(s)
10985:  ReDim vtDtInicVigencia(s)
10990:  ReDim vtDtFimVigencia(s)
10995:  ReDim vtTpFol(s)
11000:  ReDim vtCaracFolha(s)
11005:  s = 0
11010:  For x = 1 To y
11015:      grCot.Row = x
11020:      grCot.Col = 2
11025:      If grCot.CellPicture Is picOk.Picture Then
11030:          s = s + 1
11035:          grCot.Col = 0
11040:          i = InStr(grCot.Text, ".")
11045:          vtCodFolha(s) = Strings.Left(grCot.Text, i - 1) & Strings.Right(grCot.Text, 2) 'codigo
11050:          grCot.Col = 3
11055:          i = InStr(grCot.Text, "/")
11060:          vtCompetencia(s) = Strings.Left(grCot.Text, i - 1) & Strings.Right(grCot.Text, 2) 'competencia
11065:          grCot.Col = 4
11070:          vtDtInicVigencia(s) = grCot.Text 'data ini
11075:          grCot.Col = 5
11080:          vtDtFimVigencia(s) = grCot.Text 'data fim
11085:          grCot.Col = 6
11090:          iTipoFolha = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(s)))
11095:          vtTpFol(s) = iTipoFolha 'tipo
11100:          vtCaracFolha(s) = CR_fCaracFolhaNum(grCot.Text, iTipoFolha) 'caracteristica
11105:      End If
11110:  Next x
11115:  If s = 0 Then
11120:      i = oErr.CR_Msg(854, vbCritical, "Crítica")
11125:      Exit Sub
11130:  End If

        ' Year and month of lsDtCompet, read as its first four and last two characters. After
        ' dtInicio, dtFim and the default datai and dataf are built, the month steps back one to
        ' give compet_ant, rolling month 1 over to month 12 of the previous year. Year Y, month 1
        ' thus gives compet_ant = (Y-1) followed by "12".
        Dim AnoComp As Short
        ' Kept unpadded; every use formats it "0#", so month 3 appears as "03" in the dates and in
        ' compet_ant.
        Dim MesComp As Short
11135:  AnoComp = Strings.Left(lsDtCompet, 4)
11140:  MesComp = Strings.Right(lsDtCompet, 2)
11145:  dtInicio = VB6Methods.Format6("01" & "/" & VB6Methods.Format6(MesComp, "0#", 0, 0) & "/" & AnoComp, "dd/mm/yyyy", 0, 0)
11150:  UltimoMes = oLib.CR_fUltimoDiaMes(MesComp, AnoComp)
11155:  dtFim = VB6Methods.Format6(UltimoMes & "/" & VB6Methods.Format6(MesComp, "0#", 0, 0) & "/" & AnoComp, "dd/mm/yyyy", 0, 0)
11160:  If Trim(datai) = "" Then
11165:      datai = VB6Methods.Format6("01" & "/" & VB6Methods.Format6(MesComp, "0#", 0, 0) & "/" & AnoComp, "dd/mm/yyyy", 0, 0)
11170:      UltimoMes = oLib.CR_fUltimoDiaMes(MesComp, AnoComp)
11175:      dataf = VB6Methods.Format6(VB6Methods.Format6(UltimoMes, "0#", 0, 0) & "/" & VB6Methods.Format6(MesComp, "0#", 0, 0) & "/" & AnoComp, "dd/mm/yyyy", 0, 0)
11180:  End If
11185:  MesComp = MesComp - 1
11190:  If MesComp < 1 Then
11195:      MesComp = 12
11200:      AnoComp = AnoComp - 1
11205:  End If
11210:  compet_ant = AnoComp & VB6Methods.Format6(MesComp, "0#", 0, 0)
11215:  vrTpPlanoUtl = vrTpPlano
11220:  If oModObj.CR_fGetMascEdicao(16, "global", sMascara, sMask) > 0 Then
11225:      i = oErr.CR_Msg(33, vbInformation, "Crítica")
11230:      Exit Sub
11235:  End If
11240:  If oModObj.CR_fGetMascEdicao(10, "global", sCtNatureza, sCtResumo) > 0 Then
11245:      i = oErr.CR_Msg(36, vbInformation, "Crítica")
11250:      Exit Sub
11255:  End If

        'Mascara Reduzida
11260:  For ccid = 1 To 30
11265:      Select Case Mid(sMask, ccid, 1)
                ' A space ends the mask, so padding after it is ignored; at most 30 positions are
                ' read.
                Case " "
11270:              Exit For
                ' "@" is shown as the placeholder "X".
                Case "@"
11275:              sRet = sRet & "X"
                ' "\" itself is dropped; the character after it is copied as a literal by Case
                ' Else.
                Case "\"
                Case Else
11280:              sRet = sRet & Mid(sMask, ccid, 1)
11285:      End Select
11290:  Next ccid
11295:  For ccid = 1 To 30
11300:      Select Case Mid(sCtResumo, ccid, 1)
                ' Same reading for the summary-account mask, building sDenom.
                Case " "
11305:              Exit For
                Case "@"
11310:              sDenom = sDenom & "X"
                Case "\"
                Case Else
11315:              sDenom = sDenom & Mid(sCtResumo, ccid, 1)
11320:      End Select
11325:  Next ccid
11330:  DataChave = VB6Methods.Format6(Today, "dd/mm/yyyy", 0, 0)
11335:  HoraChave = VB6Methods.Format6(TimeOfDay, "hh:mm:ss", 0, 0)
' Start of the loop over the selected companies.
Reinicio:
11340:  For icont = 0 To lstEmpresa.ListCount - 1
11345:      If lstEmpresa.Selected(icont) Then
11350:          sCodEmpresa = Strings.Left(lstEmpresa.List(icont), 3)
                ' The undo covers this company's output alone: the species it numbers and the
                ' payroll rows its phase 3 marks.
                iEspProc = 0
                ' With dsetMarca cleared, an error before this company reaches phase 3 gives the
                ' undo's unmarking loop nothing to walk, because its Do While tests Is Nothing
                ' first.
                dsetMarca = Nothing
                'Vinculação Lotação vazio - cancela
11355:          bAchou = fVerVincLot(sCodEmpresa)
11360:          If bAchou = -1 Then
11365:              Exit Sub
11370:          ElseIf bAchou = 0 Then 'opção Sim Continuar
11375:              sMsgAux = "Há Lotação sem vinculação com Centro de Custo."
11380:              sMsgAux = sMsgAux & " Você deseja cancelar e revisar as vinculações?"
11385:              bAchou = VB6Methods.MsgBox6(sMsgAux, vbCritical + vbYesNo, "Crítica")
11390:              If bAchou = vbYes Then
11395:                  Exit Sub
11400:              End If
11405:          End If
11410:          VisualBasic6_Support.Screen6.MousePointer = MousePointerConstants.vbHourglass
11415:          bAchou = fCargaCtaEstr(sCodEmpresa)
11420:          If bAchou = -1 Then
11425:              VisualBasic6_Support.Screen6.MousePointer = MousePointerConstants.vbDefault
11430:              Exit Sub
11435:          End If
11440:          Do
11445:              oCtTrab.DataGeracao = DataChave
11450:              oCtTrab.HoraGeracao = HoraChave
11455:              oCtTrab.DataHora = DataChave & HoraChave
11460:              oCtTrab.CodEmpresa = sCodEmpresa
                    ' The header table is checked with the same date, time and company as the work
                    ' lines; the loop exits only when both VerifChavePrinc calls find the key
                    ' free.
                    oMovFHea.ID_DATA_GERACAO = DataChave
                    oMovFHea.ID_HORA_GERACAO = HoraChave
                    oMovFHea.ID_EMP_CODIGO_HUMANUS = sCodEmpresa
11465:              If Not oCtTrab.VerifChavePrinc() And Not oMovFHea.VerifChavePrinc() Then
11470:                  Exit Do
11475:              End If
                    ' A key that the work lines or the titles already hold is waited out until the
                    ' clock gives a free one.
                    DataChave = VB6Methods.Format6(Today, "dd/mm/yyyy", 0, 0)
                    ' HoraChave has one-second resolution, so a clash clears only once the clock
                    ' moves to another second.
                    HoraChave = VB6Methods.Format6(TimeOfDay, "hh:mm:ss", 0, 0)
11480:          Loop
11485:          bAlterouFila = 0
11490:          TamQuebra = 1
11495:          Sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, fihCodPessoa,"
                ' With F_TrRubSubGrupo each rubric is selected, grouped and later saved as its own
                ' work line instead of being summed into its subgroup.
                If F_TrRubSubGrupo Then
                    Sql = Sql & " grrCodGrupo, grrCodSubGrupo, finCodigoRubrica, "
                Else
                    Sql = Sql & " grrCodGrupo, grrCodSubGrupo,"
                End If
                ' Database class 4 casts the stored values to double before scaling. Each payroll
                ' value counts as value * grrFatorMultipl / grrFatorDivisao, so 200 with factors 3
                ' and 2 adds 300 to VLM; VLR sums the reference field the same way.
                If HSIS.BDClasse = 4 Then
                    Sql = Sql & " sum(Cast(rtpValorMonetario as double) * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                    Sql = Sql & " sum(Cast(rtpValorReferencia as double) * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                Else
                    Sql = Sql & " sum(rtpValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                    Sql = Sql & " sum(rtpValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                End If
11515:          Sql = Sql & " rtpCodProjeto, rtpCodAtividade, mapCodCentroCusto, mapParticipacao, rtpDataPagto"
11520:          wFrom = " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER, FICHAFINANC_DETALHE,"
11525:          wFrom = wFrom & " RATEIO_PROJETO_ATIV, MAPA_CUSTO, CENTRO_CUSTO"
11530:          wFrom = wFrom & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo
11535:          wFrom = wFrom & " AND fihCodEmpresa='" & sCodEmpresa & "'"
11540:          wFrom = wFrom & " AND fihCodPessoa = finCodPessoa"
11545:          wFrom = wFrom & " AND fihDataCompet = finDataCompet"
11550:          wFrom = wFrom & " AND fihTipoFolha = finTipoFolha"
11555:          wFrom = wFrom & " AND fihTipoFolhaSecund = finTipoFolhaSecund"
11560:          wFrom = wFrom & " AND fihDtInicVigencia = finDtInicVigencia"
11565:          wFrom = wFrom & " AND fihCaracFolha = finCaracFolha"
11570:          wFrom = wFrom & " AND fihCodPessoa = rtpCodPessoa"
11575:          wFrom = wFrom & " AND fihDataCompet = rtpDataCompet"
11580:          wFrom = wFrom & " AND fihTipoFolha = rtpTipoFolha"
11585:          wFrom = wFrom & " AND fihTipoFolhaSecund = rtpTipoFolhaSecund"
11590:          wFrom = wFrom & " AND fihDtInicVigencia = rtpDtInicVigencia"
11595:          wFrom = wFrom & " AND fihCaracFolha = rtpCaracFolha"
11600:          wFrom = wFrom & " AND finCodigoRubrica = rtpCodigoRubrica"
11605:          wFrom = wFrom & " AND rtpCodigoRubrica = grrCodigoRubrica"
                ' Keeps only the project and activity split rows of the header's own company.
                ' mapCodEmpresa and ccuCodEmpresa below use "000" when P_EmpLotac or P_EmpCCusto
                ' is "000", reading the shared maps and cost centers.
                wFrom = wFrom & " AND rtpCodEmpresa = fihCodEmpresa"
11610:          wFrom = wFrom & " AND fihCodLotacao = mapCodLotacao AND grrReferValor = 1"
11615:          wFrom = wFrom & " AND mapCodEmpresa='" & If(P_EmpLotac = "000", P_EmpLotac, sCodEmpresa) & "'"
11620:          wFrom = wFrom & " AND mapCodCentroCusto=ccuCodCentroCusto"
11625:          wFrom = wFrom & " AND ccuCodEmpresa='" & If(P_EmpCCusto = "000", P_EmpCCusto, sCodEmpresa) & "'"
11630:          wCompetencia = ""
11635:          For x = 1 To VB6ArrayMethods.UBound6(vtCompetencia, 1)
11640:              If x = 1 Then
11645:                  wFrom = wFrom & " AND (fihDataCompet = " & vtCompetencia(x)
11650:                  wCompetencia = wCompetencia & " AND (fihDataCompet = " & vtCompetencia(x)
11655:              Else
11660:                  wFrom = wFrom & " OR fihDataCompet = " & vtCompetencia(x)
11665:                  wCompetencia = wCompetencia & " OR fihDataCompet = " & vtCompetencia(x)
11670:              End If
11675:          Next
11680:          wFrom = wFrom & ")"
11685:          wCompetencia = wCompetencia & ")"
11690:          For x = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
11695:              If x = 1 Then
11700:                  If vtTpFol(x) <> 2 Then
11705:                      wFrom = wFrom & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(x) & "'" & _
                                " AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(x), HSIS.BDClasse) & _
                                " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(x), HSIS.BDClasse) & _
                                " AND fihCaracFolha = " & vtCaracFolha(x) & ")"
11710:                      wCompetencia = wCompetencia & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(x) & "'" & _
                                " AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(x), HSIS.BDClasse) & _
                                " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(x), HSIS.BDClasse) & _
                                " AND fihCaracFolha = " & vtCaracFolha(x) & ")"
11715:                  Else
11720:                      wFrom = wFrom & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(x) & "'" & _
                                " AND fihCaracFolha = " & vtCaracFolha(x) & ")"
11725:                      wCompetencia = wCompetencia & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(x) & "'" & _
                                " AND fihCaracFolha = " & vtCaracFolha(x) & ")"
11730:                  End If
11735:              Else
11740:                  If vtTpFol(x) <> 2 Then
11745:                      wFrom = wFrom & " OR (fihTipoFolhaSecund = '" & vtCodFolha(x) & "'" & _
                                " AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(x), HSIS.BDClasse) & _
                                " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(x), HSIS.BDClasse) & _
                                " AND fihCaracFolha = " & vtCaracFolha(x) & ")"
11750:                      wCompetencia = wCompetencia & " OR (fihTipoFolhaSecund = '" & vtCodFolha(x) & "'" & _
                                " AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(x), HSIS.BDClasse) & _
                                " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(x), HSIS.BDClasse) & _
                                " AND fihCaracFolha = " & vtCaracFolha(x) & ")"
11755:                  Else
11760:                      wFrom = wFrom & " OR (fihTipoFolhaSecund = '" & vtCodFolha(x) & "'" & _
                                " AND fihCaracFolha = " & vtCaracFolha(x) & ")"
11765:                      wCompetencia = wCompetencia & " OR (fihTipoFolhaSecund = '" & vtCodFolha(x) & "'" & _
                                " AND fihCaracFolha = " & vtCaracFolha(x) & ")"
11770:                  End If
11775:              End If
11780:          Next
11785:          wFrom = wFrom & ")"
11790:          wCompetencia = wCompetencia & ")"
11795:          For x = 1 To VB6ArrayMethods.UBound6(vtCodSubGrupo, 1)
11800:              If x = 1 Then
11805:                  wFrom = wFrom & " AND (grrCodSubGrupo = " & vtCodSubGrupo(x)
11810:                  wCompetencia = wCompetencia & " AND (grrCodSubGrupo = " & vtCodSubGrupo(x)
11815:              Else
11820:                  wFrom = wFrom & " OR grrCodSubGrupo = " & vtCodSubGrupo(x)
11825:                  wCompetencia = wCompetencia & " OR grrCodSubGrupo = " & vtCodSubGrupo(x)
11830:              End If
11835:          Next
11840:          wFrom = wFrom & ")"
11845:          wCompetencia = wCompetencia & ")"
11850:          If VB6ArrayMethods.UBound6(vFilial, 1) > 0 Then
11855:              For x = 1 To VB6ArrayMethods.UBound6(vFilial, 1)
11860:                  If x = 1 Then
11865:                      wFrom = wFrom & " AND ((FICHAFINANC_HEADER.fihCodEmpresa = '" & vEmpresa(x) & "'" & _
                                " AND FICHAFINANC_HEADER.fihNroFilial = " & vFilial(x) & ")"
11870:                      wCompetencia = wCompetencia & " AND ((FICHAFINANC_HEADER.fihCodEmpresa = '" & vEmpresa(x) & "'" & _
                                " AND FICHAFINANC_HEADER.fihNroFilial = " & vFilial(x) & ")"
11875:                  Else
11880:                      wFrom = wFrom & " OR (FICHAFINANC_HEADER.fihCodEmpresa = '" & vEmpresa(x) & "'" & _
                                " AND FICHAFINANC_HEADER.fihNroFilial = " & vFilial(x) & ")"
11885:                      wCompetencia = wCompetencia & " OR (FICHAFINANC_HEADER.fihCodEmpresa = '" & vEmpresa(x) & "'" & _
                                " AND FICHAFINANC_HEADER.fihNroFilial = " & vFilial(x) & ")"
11890:                  End If
11895:              Next
11900:              wFrom = wFrom & ")"
11905:              wCompetencia = wCompetencia & ")"
11910:          End If
11915:          wFrom = wFrom & " AND  fihDataPagto BETWEEN " & oLib.CR_FormatData(CStr(datai), HSIS.BDClasse)
11920:          wFrom = wFrom & " AND " & oLib.CR_FormatData(CStr(dataf), HSIS.BDClasse)
11925:          If opRegAlvo(0).Value Then
11930:              wControleSituacao = " AND (finProcMovIntFin Is Null OR finProcMovIntFin=0)"
11935:          ElseIf opRegAlvo(1).Value Then
11940:              wControleSituacao = " AND  finProcMovIntFin=1"
11945:          End If
                ' The rubric variant adds finCodigoRubrica to both lists, so each rubric of a
                ' subgroup becomes its own row and gets its own cost-center split.
                If F_TrRubSubGrupo Then
                    sqlea = " GROUP BY fihCodEmpresa, fihNroFilial, fihCodLotacao,"
                    sqlea = sqlea & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo, finCodigoRubrica,"
                    sqlea = sqlea & " rtpCodProjeto, rtpCodAtividade,mapCodCentroCusto, mapParticipacao, rtpDataPagto"
                    sqlea = sqlea & " ORDER BY  fihCodEmpresa, fihNroFilial, fihCodLotacao,"
                    sqlea = sqlea & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,finCodigoRubrica,"
                    sqlea = sqlea & " rtpCodProjeto, rtpCodAtividade, mapCodCentroCusto, mapParticipacao, rtpDataPagto"
                Else
                    sqlea = " GROUP BY fihCodEmpresa, fihNroFilial, fihCodLotacao,"
                    sqlea = sqlea & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
                    sqlea = sqlea & " rtpCodProjeto, rtpCodAtividade,mapCodCentroCusto, mapParticipacao, rtpDataPagto"
                    sqlea = sqlea & " ORDER BY  fihCodEmpresa, fihNroFilial, fihCodLotacao,"
                    sqlea = sqlea & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
                    sqlea = sqlea & " rtpCodProjeto, rtpCodAtividade, mapCodCentroCusto, mapParticipacao, rtpDataPagto"
                End If
11980:          countreg = 0
11985:          TamQuebra = 2
11990:          dset = HSIS.BDConexao.Execute(Sql & wFrom & wControleSituacao & sqlea, , 0)

                'limpa bar de processamento
11995:          i = CR_fSetProgresso("Geração Integração Contas a Pagar...", 2, "Inicializando...", "", 0)
12000:          TamQuebra = 3
12005:          Do While dset.EOF = False
12010:              TamQuebra = 4
12015:              dFolhaVal = oLib.CR_fFormataValor(dset.Fields("VLM").Value)
12020:              dRefer = oLib.CR_fFormataValor(dset.Fields("VLR").Value)
12025:              If Math.Round(wPercentualCalculado + oLib.CR_fFormataValor(dset.Fields("mapParticipacao").Value), 2) = 100 Then
12030:                  If wPercentualCalculado = 0 Then
12035:                      dFolhaRateio = dFolhaVal
12040:                      wPercentualCalculado = 0
12045:                      wTotalRateioCalculado = 0
12050:                  Else
12055:                      dFolhaRateio = dFolhaVal - wTotalRateioCalculado
12060:                      wPercentualCalculado = 0
12065:                      wTotalRateioCalculado = 0
12070:                  End If
12075:              Else
12080:                  dFolhaRateio = oLib.CR_fTrunca(dFolhaVal * (oLib.CR_fFormataValor(dset.Fields("mapParticipacao").Value) / 100), 2)
12085:                  wTotalRateioCalculado = wTotalRateioCalculado + dFolhaRateio
12090:                  wPercentualCalculado = wPercentualCalculado + oLib.CR_fFormataValor(dset.Fields("mapParticipacao").Value)
12095:              End If

                    ' este trecho é feito para tratar subgrupo de RM não calculado e gerado informação da integração da FF
12100:              If VB6ArrayMethods.UBound6(vtCSGI, 1) < dset.Fields("grrCodSubGrupo").Value Then
12105:                  VB6Methods.MsgBox6("Subgrupo contábil sem definição de conta! (" & dset.Fields("grrCodSubGrupo").Value & ")", vbCritical, "Crítica")
12110:                  CR_sResetProgresso()
12115:                  VB6Methods.DoEvents6()
12120:                  GoTo fim
12125:              End If
12130:              For byFilial = vtCSGI(dset.Fields("grrCodSubGrupo").Value) To vtCSGF(dset.Fields("grrCodSubGrupo").Value)
12135:                  If byFilial = 0 Then
12140:                      GoTo ProxFilial
12145:                  End If
                    ' Each further selected species on the same account loads the subgroup's account
                    ' row again, next to the first; the value goes to the account once.
                    If byFilial > vtCSGI(dset.Fields("grrCodSubGrupo").Value) And vtCodContaEstrutMestra(byFilial) = vtCodContaEstrutMestra(byFilial - 1) Then GoTo ProxFilial
12150:                  lCodPessoaPsq = dset.Fields("fihCodPessoa").Value
12155:                  iFilialPsq = dset.Fields("fihNroFilial").Value
12160:                  If lCodPessoa <> lCodPessoaPsq Then
                            ' psq conta ff
12165:                      bAlterouFila = 0
12170:                      If iCtblTransf = 1 Then
12175:                          bAlterouFila = fVerifTransf(sCodEmpresa)
12180:                          If bAlterouFila = -1 Then
12185:                              CR_sResetProgresso()
12190:                              VB6Methods.DoEvents6()
12195:                              GoTo fim
12200:                          End If
12205:                      ElseIf iCtblTransf = 2 Then
12210:                          bAlterouFila = fVerifFFTransf()
12215:                          If bAlterouFila = -1 Then
12220:                              CR_sResetProgresso()
12225:                              VB6Methods.DoEvents6()
12230:                              GoTo fim
12235:                          End If
12240:                      End If
12245:                  End If
12250:                  sCodGrupoFal = UCase(Trim(vtCodGrupamento(byFilial)))

                        ' gera integraçãocontábil?
12255:                  If iCtblTransf = 0 Then
12260:                      BCompara = True
12265:                  ElseIf iCtblTransf = 1 Then
12270:                      If bAlterouFila = 0 Or sCodGrupoFal <> "PA" Then
12275:                          BCompara = True
12280:                      Else
12285:                          BCompara = False
12290:                      End If
12295:                  ElseIf iCtblTransf = 2 Then
12300:                      If bAlterouFila = 0 Then
12305:                          If sCodGrupoFal = "P" Or sCodGrupoFal = "PA" Or sCodGrupoFal = "PDC" Then
12310:                              GoTo ProxFilial
12315:                          Else
12320:                              BCompara = True
12325:                          End If
12330:                      Else
12335:                          If sCodGrupoFal = "PDD" Then
12340:                              GoTo ProxFilial
12345:                          ElseIf sCodGrupoFal <> "PA" Then
12350:                              BCompara = True
12355:                          Else
12360:                              BCompara = False
12365:                          End If
12370:                      End If
12375:                  Else
12380:                      BCompara = True
12385:                  End If

                        '' atribui valores do gridDespesaprojetoCPag
12390:                  With oCtTrab
12395:                      .CodEmpresa = sCodEmpresa
12400:                      If BCompara = True Then
12405:                          .NroFilial = dset.Fields("fihNroFilial").Value
12410:                          .CodLotacao = dset.Fields("fihCodLotacao").Value
12415:                          .CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
12420:                          .CodProjeto = dset.Fields("rtpCodProjeto").Value
12425:                          .CodAtividade = dset.Fields("rtpCodAtividade").Value
12430:                      Else
12435:                          .NroFilial = iNroFilialGer
12440:                          .CodLotacao = sCodLotacGer
12445:                          If sCodCCustoGer = "" Then
12450:                              .CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
12455:                          Else
12460:                              .CodCentroCusto = sCodCCustoGer
12465:                          End If
                            .CodProjeto = dset.Fields("rtpCodProjeto").Value
                            .CodAtividade = dset.Fields("rtpCodAtividade").Value
12470:                      End If
12475:                      sCampoAux = oModObj.CR_fGetjPatrAfetacaoCCusto(If(P_EmpCCusto = "000", P_EmpCCusto, sCodEmpresa), .CodCentroCusto)
12480:                      .CodPatrAfetado = Strings.Left(sCampoAux, 17)
12485:                      If Trim(vtCodCentroResultado(byFilial)) <> "" Then
12490:                          .CodCentroCusto = Trim(vtCodCentroResultado(byFilial))
12495:                      End If
12500:                      .CodPessoa = lCodPessoaPsq
12505:                      .CodGrupo = dset.Fields("grrCodGrupo").Value
12510:                      If F_TrRubSubGrupo Then
                                ' CodPatrAfetado was looked up from the cost center before
                                ' vtCodCentroResultado, when set, replaced it. With
                                ' F_TrRubSubGrupo the rubric code takes the subgroup's place on
                                ' the work line, while the account rows are still chosen by
                                ' grrCodSubGrupo.
                                .CodSubGrupo = dset.Fields("finCodigoRubrica").Value
                            Else
                                .CodSubGrupo = dset.Fields("grrCodSubGrupo").Value
                            End If
12515:                      If Trim(vtCodContaEstrutMestra(byFilial)) = "" Then
12520:                          VB6Methods.MsgBox6("Subgrupo contábil sem conta definida! (" & .CodSubGrupo & ")", vbCritical, "Crítica")
12525:                          CR_sResetProgresso()
12530:                          VB6Methods.DoEvents6()
12535:                          GoTo fim
12540:                      End If
12545:                      .CodContaEstrutMestra = vtCodContaEstrutMestra(byFilial)

                            ' busca TIPO DE SALARIO
12550:                      If lCodPessoa <> lCodPessoaPsq Then
12555:                          If P_CstGlb <> "CST0004" Then
12560:                              iCCCCodPessoa = fPsqFF(lCodPessoaPsq, sCodEmpresa)
12565:                          Else
12570:                              sTipoSalario = ""
12575:                              sCodRecebimento = ""
12580:                              sTipoPessoa = ""
12585:                              sCodMaoObra = ""
12590:                              sCodTime = ""
12595:                          End If
12600:                          lCodPessoa = lCodPessoaPsq
12605:                      End If
12610:                      If iCCCCodPessoa = -1 Then
12615:                          CR_sResetProgresso()
12620:                          VB6Methods.DoEvents6()
12625:                          GoTo fim
12630:                      End If
12635:                      .TipoSalar = sTipoSalario
12640:                      .CodReceb = sCodRecebimento
12645:                      .TipoPessoa = sTipoPessoa
12650:                      .CodMaoObra = sCodMaoObra
12655:                      .CodTime = sCodTime
12660:                      If vtFloutDtTitulo(byFilial) = 0 Then
                                'data final da competencia
12665:                          wDtTitulo = dtFim
12670:                      ElseIf vtFloutDtTitulo(byFilial) = 1 Then
12675:                          wDtTitulo = dset.Fields("rtpDataPagto").Value 'data original do recebimento
12680:                      ElseIf vtFloutDtTitulo(byFilial) = 2 Then
                                'data do processamento
12685:                          wDtTitulo = DataChave
12690:                      Else
12695:                          wDtTitulo = txeDtProcessamento.FormattedText
12700:                      End If
12705:                      If vtUtilizaCalendario(byFilial) = 1 Then
12710:                          fBuscaCalendario(sCodEmpresa, dset.Fields("fihNroFilial").Value, sCalend_Cod, sCalend_Den)
12715:                          oModObj.CR_f77AjustaVectoTitulo(sCalend_Cod, wDtTitulo, vtNroDiasFlout(byFilial), vtSinalFlout(byFilial), vtPagtoTitulo(byFilial), wgaux)
12720:                          .DataPagto = wgaux
12725:                      Else
12730:                          .DataPagto = wDtTitulo
12735:                      End If
12740:                      If wPercentualFilial + vtPercentual(byFilial) = 100 Then
12745:                          If wPercentualFilial = 0 Then
12750:                              .Valor = dFolhaRateio
12755:                              wPercentualFilial = 0
12760:                              wTotalRateioFilial = 0
12765:                          Else
12770:                              .Valor = dFolhaRateio - wTotalRateioFilial
12775:                              wPercentualFilial = 0
12780:                              wTotalRateioFilial = 0
12785:                          End If
12790:                      Else
12795:                          .Valor = oLib.CR_fTrunca(dFolhaRateio * (vtPercentual(byFilial) / 100), 2)
12800:                          wTotalRateioFilial = wTotalRateioFilial + .Valor
12805:                          wPercentualFilial = wPercentualFilial + vtPercentual(byFilial)
12810:                      End If
12815:                      If UCase(Trim(vtCodGrupamento(byFilial))) = "PA" Or _
                               UCase(Trim(vtCodGrupamento(byFilial))) = "P" Then
12820:                          .Refer = dRefer
12825:                      End If
12830:                      .TipoRateio = 2
12835:                      TamQuebra = 5
12840:                      .DataHora = DataChave & HoraChave & _
                                VB6Methods.Format6(.DataPagto, "dd/mm/yyyy", 0, 0)
12845:                      .SalvaProjAtiv(1)
12850:                      TamQuebra = 6
12855:                      countreg = countreg + 1
12860:                      If countreg Mod 100 = 0 Then
12865:                          i = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, _
                                                     "Processando...(Previsão Total Reg.: Nro.Colab * Nro.Subgrupos)", _
                                                     "Fase 1/3" & " - " & "Registro:" & countreg, 100)
12870:                      End If
12875:                      TamQuebra = 7
12880:                  End With
12885:
' Skipped account rows (index 0, a repeated master account, or a grouping that iCtblTransf 2
' excludes) arrive here without a work line, a countreg step or any addition to wTotalRateioFilial
' and wPercentualFilial.
ProxFilial:
12890:              Next
12895:              TamQuebra = 8
12900:              dset.MoveNext()
12905:              VB6Methods.DoEvents6()
12910:              TamQuebra = 9
12915:          Loop
12920:          TamQuebra = 10
12925:          If countreg = 0 Then
12930:              i = oErr.CR_Msg(16, vbCritical, "Crítica")
12935:              VisualBasic6_Support.Screen6.MousePointer = MousePointerConstants.vbDefault
12940:              CR_sResetProgresso()
12945:              VB6Methods.DoEvents6()
12950:              GoTo ProxEmpresa
12955:          End If
12960:          TamQuebra = 11
12965:          i = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, _
                                     "Processando...", _
                                     "Fase 1/3" & " - " & "Registro:" & countreg, 100)
12970:          TamQuebra = 12
12975:          TipoFile = 1
12980:          sCodContaEstru = ""
12985:          TamQuebra = 13
12990:          Do
12995:              oMovFHea.ID_DATA_GERACAO = DataChave
13000:              oMovFHea.ID_HORA_GERACAO = HoraChave
13005:              oMovFHea.ID_EMP_CODIGO_HUMANUS = sCodEmpresa
13010:              If Not oMovFHea.VerifChavePrinc() Then
13015:                  Exit Do
13020:              End If
13025:          Loop

                '' dar um loop e gerar dados da tabela de espécie de pagamentos
13030:          TamQuebra = 14
13035:          Sql = "SELECT * FROM FIN_ESPECIE_PAGTO"
13040:          Sql = Sql & " WHERE CodEmpresa ='000'"
13045:          For x = 1 To VB6ArrayMethods.UBound6(vtCodEspecie, 1)
13050:              If x = 1 Then
13055:                  Sql = Sql & " AND (CodEspecie = '" & vtCodEspecie(x) & "'"
13060:              Else
13065:                  Sql = Sql & " OR CodEspecie = '" & vtCodEspecie(x) & "'"
13070:              End If
13075:          Next
13080:          Sql = Sql & ")"
13085:          Sql = Sql & " ORDER BY CodEspecie ASC"
13090:          dsetEP = HSIS.BDConexao.Execute(Sql, , 0)
13095:          TamQuebra = 15
13100:          Do While dsetEP.EOF = False
                    '  em que periodo gera
13105:              Sql = "FROM CONTA_ESTRUTURA, CONTA_CONTABIL"
13110:              Sql = Sql & " WHERE cstCodEmpresa = ccoCodEmpresa"
13115:              Sql = Sql & " AND cstCodPlanoContas = ccoCodPlanoContas"
13120:              Sql = Sql & " AND cstCodContaEstrutMestra = ccoCodContaEstrutMestra"
13125:              Sql = Sql & " AND cstCodEmpresa = '" & If(P_EmpPlnContbl = "000", P_EmpPlnContbl, sCodEmpresa) & "'"
13130:              Sql = Sql & " AND cstCodPlanoContas = '" & vrTpPlanoUtl & "'"
13135:              Sql = Sql & " AND (ccoCaracOrgEmpresa = '000' OR ccoCaracOrgEmpresa = '" & sCodEmpresa & "')"
13140:              Sql = Sql & " AND cstCodEmpresa = '" & dsetEP.Fields("CodEmpresaPlanoContas").Value & "'"
13145:              Sql = Sql & " AND cstCodPlanoContas = '" & dsetEP.Fields("CodPlanoContas").Value & "'"
13150:              Sql = Sql & " AND cstCodContaEstrutMestra = '" & dsetEP.Fields("CodContaEstruturaMestra").Value & "'"
13155:              y = 0
13160:              sComp = "SELECT Count(*) AS C  " & Sql
13165:              dset = HSIS.BDConexao.Execute(sComp, , 0)
13170:              y = dset.Fields("c").Value
13175:              If y <> 0 Then
13180:                  wPercentual = 100 / y
13185:                  countreg = 0
13190:              End If
13195:              TamQuebra = 16
13200:              sComp = "SELECT * " & Sql
13205:              sComp = sComp & " ORDER BY ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe ASC"
13210:              dset = HSIS.BDConexao.Execute(sComp, , 0)
13215:              i = CR_fSetProgresso("Geração Integração Contas a Pagar...(Espécie Pagto.: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value & ")", 1, "Inicializando... ", _
                                         "", 0)
13220:              ByLinha = 0
13225:              dTotCredito = 0
13230:              If IsDBNull(dsetEP.Fields("InicNroSeqTitulo").Value) Then
13235:                  NroSeqTitulo = 0
13240:                  NroSeqTituloOriginal = 0
13245:              ElseIf Not VB6Methods.IsNumeric6(dsetEP.Fields("InicNroSeqTitulo").Value) Then
13250:                  NroSeqTitulo = 0
13255:                  NroSeqTituloOriginal = 0
13260:              Else
13265:                  NroSeqTitulo = dsetEP.Fields("InicNroSeqTitulo").Value
13270:                  NroSeqTituloOriginal = dsetEP.Fields("InicNroSeqTitulo").Value
13275:              End If
13280:              ByEmpTrb = ""
13285:              ByFilialTrabTransf = ""
13290:              gDtLctoAux = ""
13295:              ByCodPatr = ""
13300:              TamQuebra = 17

                    'varre o select para carregar dstRateio
13305:              Do While dset.EOF = False
13310:                  If dset.Fields("cstCaractOrganiz").Value = 19 Or dset.Fields("cstCaractOrganiz").Value = 20 Or _
                           dset.Fields("cstCaractOrganiz").Value = 22 Or dset.Fields("cstCaractOrganiz").Value = 23 Then
13315:                      GoTo ProxConta
13320:                  End If
13325:                  If dset.Fields("cstCaractOrganiz").Value = 25 Then
13330:                      If dset.Fields("cstCodContaEstrutMestra").Value <> sCodContaEstru Then
13335:                          sCodContaEstru = dset.Fields("cstCodContaEstrutMestra").Value
13340:                      Else
13345:                          GoTo ProxConta
13350:                      End If
13355:                  End If
13360:                  If dset.Fields("cstCaractOrganiz").Value = 26 Then
13365:                      If dset.Fields("cstCodContaEstrutMestra").Value <> sCodContaEstru Then
13370:                          sCodContaEstru = dset.Fields("cstCodContaEstrutMestra").Value
13375:                      Else
13380:                          GoTo ProxConta
13385:                      End If
13390:                  End If

                        'Ordem para agrupar rateios
13395:                  TamQuebra = 18
13400:                  Sql = "SELECT sum(cttValor) AS VLR"
13405:                  If dset.Fields("cstCaractOrganiz").Value <> 21 And dset.Fields("cstCaractOrganiz").Value <> 24 And _
                           dset.Fields("cstCaractOrganiz").Value <> 25 And dset.Fields("cstCaractOrganiz").Value <> 26 Then
13410:                      If dsetEP.Fields("GeracaoTitulo").Value = 1 Then
13415:                          Sql = Sql & ", cttCodPatrAfetado"
13420:                      ElseIf dsetEP.Fields("GeracaoTitulo").Value = 2 Then
13425:                          Sql = Sql & ", cttNroFilial, cttCodPatrAfetado"
13430:                      End If
13435:                  End If
13440:                  If dset.Fields("cstCaractOrganiz").Value = 1 Or dset.Fields("cstCaractOrganiz").Value = 3 Or _
                           dset.Fields("cstCaractOrganiz").Value = 5 Or dset.Fields("cstCaractOrganiz").Value = 7 Or _
                           dset.Fields("cstCaractOrganiz").Value = 9 Or dset.Fields("cstCaractOrganiz").Value = 10 Or _
                           dset.Fields("cstCaractOrganiz").Value = 12 Or dset.Fields("cstCaractOrganiz").Value = 14 Or _
                           dset.Fields("cstCaractOrganiz").Value = 15 Or dset.Fields("cstCaractOrganiz").Value = 16 Or _
                           dset.Fields("cstCaractOrganiz").Value = 19 Then
13445:                      Sql = Sql & ", cttCodCentroCusto"
13450:                  End If
13455:                  If dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 Or _
                           dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
13460:                      Sql = Sql & ", cttNroFilial, cttCodPatrAfetado, cttCodCentroCusto, cttCodMaoObra"
13465:                  End If
                        ' 5, 6, 7 and 16 group by the account's filial as well.
13470:                  If dset.Fields("cstCaractOrganiz").Value = 8 Or dset.Fields("cstCaractOrganiz").Value = 9 Or _
                           dset.Fields("cstCaractOrganiz").Value = 19 Or dset.Fields("cstCaractOrganiz").Value = 5 Or _
                           dset.Fields("cstCaractOrganiz").Value = 6 Or dset.Fields("cstCaractOrganiz").Value = 7 Or _
                           dset.Fields("cstCaractOrganiz").Value = 16 Then
13475:                      Sql = Sql & ", cttNroFilial"
13480:                  End If
13485:                  If dset.Fields("cstCaractOrganiz").Value = 10 Or dset.Fields("cstCaractOrganiz").Value = 11 Or _
                           dset.Fields("cstCaractOrganiz").Value = 12 Or dset.Fields("cstCaractOrganiz").Value = 13 Then
13490:                      Sql = Sql & ", cttCodMaoObra"
13495:                  End If
13500:                  If dset.Fields("cstCaractOrganiz").Value = 17 Or dset.Fields("cstCaractOrganiz").Value = 18 Or _
                           dset.Fields("cstCaractOrganiz").Value = 19 Then
13505:                      Sql = Sql & ", cttCodPessoa"
13510:                  End If
13515:                  If dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
13520:                      Sql = Sql & ", cttCodProjeto, cttCodAtividade"
13525:                  End If
13530:                  If dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Then
13535:                  End If
13540:                  If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
13545:                      Sql = Sql & ", cttCodPessoa, cttTipoPessoa"
                            ' The rubric code is selected with the person fields so the detail can
                            ' read cttCodSubGrupo.
                            If F_TrRubSubGrupo Then
                                Sql = Sql & ", cttCodSubGrupo"
                            End If
13550:                  End If
13555:                  If dsetEP.Fields("FloutDtTitulo").Value = 1 Then
13560:                      Sql = Sql & ", cttDataPagto"
13565:                  End If
13570:                  Sql = Sql & " FROM CONTABIL_TRAB_PROJ_ATIV_CPAG"
13575:                  Sql = Sql & " WHERE cttCodEmpresa = '" & sCodEmpresa & "'"
13580:                  Sql = Sql & " AND cttDataGeracao = " & oLib.CR_FormatData(DataChave, HSIS.BDClasse)
13585:                  Sql = Sql & " AND cttHoraGeracao = " & "'" & HoraChave & "'"
13590:                  Sql = Sql & " AND cttCodContaEstrutMestra = '" & dset.Fields("cstCodContaEstrutMestra").Value & "'"
13595:                  Select Case dset.Fields("cstCaractOrganiz").Value
                            ' Accounts of characteristics 5, 6 and 16 read only the work lines of
                            ' their own filial (ccoCaracOrgFilial). The query is already narrowed
                            ' to this company, this generation key and this master account.
                            Case 5, 6, 16
13600:                          Sql = Sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value
                            ' Characteristic 7 also narrows to the account's cost center. After
                            ' this, each functional characteristic the account flags
                            ' (cstIdCaracFunc... = 1) adds an equality with its ccoCaracFunc
                            ' value.
                            Case 7, 20
13605:                          Sql = Sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value & _
                                  " AND cttCodCentroCusto ='" & dset.Fields("ccoCaracOrgCentroCusto").Value & "'"
13610:                  End Select
13615:                  If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then
13620:                      Sql = Sql & " AND cttTipoSalar = '" & dset.Fields("ccoCaracFuncTipoSalar").Value & "'"
13625:                  End If
13630:                  If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then
13635:                      Sql = Sql & " AND cttCodReceb = '" & dset.Fields("ccoCaracFuncCodReceb").Value & "'"
13640:                  End If
13645:                  If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then
13650:                      Sql = Sql & " AND cttTipoPessoa = '" & dset.Fields("ccoCaracFuncTipoPessoa").Value & "'"
13655:                  End If
13660:                  If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then
13665:                      Sql = Sql & " AND cttCodMaoObra = '" & dset.Fields("ccoCaracFuncCodMaoObra").Value & "'"
13670:                  End If
13675:                  Select Case dset.Fields("cstCaractOrganiz").Value
                            ' Each distinct group becomes one detail line. Characteristics 1 and 3
                            ' give one line per cost center, split further by patrimony with
                            ' GeracaoTitulo 1, or by filial and patrimony with 2. For
                            ' characteristics other than 21, 24, 25 and 26, the person fields
                            ' (GeracaoTitulo 0) and the payment date (FloutDtTitulo 1) are
                            ' appended afterwards. Each flagged functional field is appended too,
                            ' and the whole list is copied as ORDER BY.
                            Case 1, 3
13680:                          If dsetEP.Fields("GeracaoTitulo").Value = 1 Then
13685:                              Sql = Sql & " GROUP BY cttCodEmpresa, cttCodPatrAfetado, cttCodCentroCusto"
13690:                          ElseIf dsetEP.Fields("GeracaoTitulo").Value = 2 Then
13695:                              Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodPatrAfetado, cttCodCentroCusto"
13700:                          Else
13705:                              Sql = Sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto"
13710:                          End If
                            ' One line per company: the account's whole total for this key, split
                            ' only by the fields appended afterwards.
                            Case 2, 4
13715:                          Sql = Sql & " GROUP BY cttCodEmpresa"
                            ' One line per filial and cost center.
                            Case 5, 7, 9, 16, 20
13720:                          Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto"
                            ' One line per filial.
                            Case 6, 8
13725:                          Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial"
                            ' One line per cost center and labour code.
                            Case 10, 12
13730:                          Sql = Sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto, cttCodMaoObra"
                            ' One line per labour code.
                            Case 11, 13
13735:                          Sql = Sql & " GROUP BY cttCodEmpresa, cttCodMaoObra"
                            ' One line per cost center.
                            Case 14, 15
13740:                          Sql = Sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto"
                            ' One line per person.
                            Case 17, 18
13745:                          Sql = Sql & " GROUP BY cttCodEmpresa, cttCodPessoa"
                            Case 19
13750:                          Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodPessoa"
                            ' Project characteristics build their own list without cttCodEmpresa,
                            ' led by the payment date when FloutDtTitulo is 1, so titles also
                            ' split by date. GeracaoTitulo 0 adds person and person type. Values 1
                            ' and 2 differ in whether patrimony or filial comes first, which
                            ' changes the order the break logic sees.
                            Case 21, 26
13755:                          Sql = Sql & " GROUP BY "
13760:                          If dsetEP.Fields("FloutDtTitulo").Value = 1 Then
13765:                              Sql = Sql & " cttDataPagto,"
13770:                          End If
13775:                          If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
13780:                              Sql = Sql & " cttCodPatrAfetado, cttNroFilial, cttCodCentroCusto, cttCodMaoObra," & _
                                          "cttCodProjeto,cttCodAtividade, cttCodPessoa, cttTipoPessoa"
13785:                          ElseIf dsetEP.Fields("GeracaoTitulo").Value = 1 Then
13790:                              Sql = Sql & " cttCodPatrAfetado, cttNroFilial, cttCodCentroCusto, cttCodMaoObra," & _
                                          "cttCodProjeto,cttCodAtividade"
13795:                          ElseIf dsetEP.Fields("GeracaoTitulo").Value = 2 Then
13800:                              Sql = Sql & " cttNroFilial, cttCodPatrAfetado, " & _
                                          " cttCodCentroCusto, cttCodMaoObra,cttCodProjeto,cttCodAtividade"
13805:                          End If
                            ' Like 21 without project and activity; with GeracaoTitulo 0 and
                            ' F_TrRubSubGrupo, the rubric splits lines as well.
                            Case 24
13810:                          Sql = Sql & " GROUP BY "
13815:                          If dsetEP.Fields("FloutDtTitulo").Value = 1 Then
13820:                              Sql = Sql & " cttDataPagto,"
13825:                          End If
13830:                          If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
13835:                              Sql = Sql & "  cttCodPatrAfetado, cttNroFilial, cttCodCentroCusto, cttCodMaoObra, cttCodPessoa, cttTipoPessoa"
                                    If F_TrRubSubGrupo Then
                                        Sql = Sql & ", cttCodSubGrupo"
                                    End If
13840:                          ElseIf dsetEP.Fields("GeracaoTitulo").Value = 1 Then
13845:                              Sql = Sql & "  cttCodPatrAfetado, cttNroFilial, cttCodCentroCusto, cttCodMaoObra"
13850:                          ElseIf dsetEP.Fields("GeracaoTitulo").Value = 2 Then
13855:                              Sql = Sql & "  cttNroFilial, cttCodPatrAfetado, cttCodCentroCusto, cttCodMaoObra"
13860:                          End If
                            ' Same list as 24; with the sCodContaEstru check, one master code
                            ' gives one pass.
                            Case 25
13865:                          Sql = Sql & " GROUP BY   "
13870:                          If dsetEP.Fields("FloutDtTitulo").Value = 1 Then
13875:                              Sql = Sql & " cttDataPagto,"
13880:                          End If
13885:                          If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
13890:                              Sql = Sql & "  cttCodPatrAfetado, cttNroFilial, cttCodCentroCusto, cttCodMaoObra, cttCodPessoa, cttTipoPessoa"
                                    If F_TrRubSubGrupo Then
                                        Sql = Sql & ", cttCodSubGrupo"
                                    End If
13895:                          ElseIf dsetEP.Fields("GeracaoTitulo").Value = 1 Then
13900:                              Sql = Sql & "  cttCodPatrAfetado, cttNroFilial, cttCodCentroCusto, cttCodMaoObra"
13905:                          ElseIf dsetEP.Fields("GeracaoTitulo").Value = 2 Then
13910:                              Sql = Sql & "  cttNroFilial, cttCodPatrAfetado,  cttCodCentroCusto, cttCodMaoObra"
13915:                          End If
13920:                  End Select
13925:                  If dset.Fields("cstCaractOrganiz").Value <> 21 And dset.Fields("cstCaractOrganiz").Value <> 24 And _
                           dset.Fields("cstCaractOrganiz").Value <> 25 And dset.Fields("cstCaractOrganiz").Value <> 26 Then
13930:                      If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
13935:                          Sql = Sql & ", cttCodPessoa, cttTipoPessoa"
13940:                      End If
13945:                  End If
13950:                  If dset.Fields("cstCaractOrganiz").Value <> 21 And dset.Fields("cstCaractOrganiz").Value <> 24 And _
                           dset.Fields("cstCaractOrganiz").Value <> 25 And dset.Fields("cstCaractOrganiz").Value <> 26 Then
13955:                      If dsetEP.Fields("FloutDtTitulo").Value = 1 Then
13960:                          Sql = Sql & ", cttDataPagto"
13965:                      End If
13970:                  End If
13975:                  If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then
13980:                      Sql = Sql & " ,cttTipoSalar"
13985:                  End If
13990:                  If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then
13995:                      Sql = Sql & " ,cttCodReceb"
14000:                  End If
14005:                  If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then
14010:                      Sql = Sql & " ,cttTipoPessoa"
14015:                  End If
14020:                  If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then
14025:                      Sql = Sql & " ,cttCodMaoObra"
14030:                  End If
14035:                  i = InStr(UCase(Sql), "GROUP BY")
14040:                  If i <> 0 Then
14045:                      Sql = Sql & " ORDER BY " & Mid(Sql, i + 8)
14050:                  End If
14055:                  dsettrb = HSIS.BDConexao.Execute(Sql, , 0)
14060:                  Do While dsettrb.EOF = False
14065:                      dTotalFilialRateio = oLib.CR_fFormataValor(dsettrb.Fields("VLR").Value)
14070:                      If dTotalFilialRateio = 0 Then
14075:                          GoTo ProxTrb
14080:                      End If
                        ' Only the SELECT part, the text before " FROM ", is searched for
                        ' cttNroFilial, since reading a field the query did not select would raise
                        ' an error.
                        vNroFilialTrb = If(InStr(Strings.Left(Sql, InStr(Sql, " FROM ")), "cttNroFilial") > 0, dsettrb.Fields("cttNroFilial").Value, 0)
14085:                      If dsetEP.Fields("GeracaoTitulo").Value <> 0 Or dsetEP.Fields("GeraHeader").Value <> 1 Then
14090:                          If dsetEP.Fields("FloutDtTitulo").Value = 0 Then
14095:                              wDtTitulo = dtFim
14100:                          ElseIf dsetEP.Fields("FloutDtTitulo").Value = 1 Then
14105:                              wDtTitulo = dsettrb.Fields("cttDataPagto").Value
14110:                          ElseIf dsetEP.Fields("FloutDtTitulo").Value = 2 Then
14115:                              wDtTitulo = DataChave
14120:                          Else
14125:                              wDtTitulo = txeDtProcessamento.FormattedText
14130:                          End If
14135:                          wgaux = wDtTitulo
14140:                          If ByEmpTrb <> "" Then
14145:                              If dsetEP.Fields("GeracaoTitulo").Value = 1 Or dsetEP.Fields("GeraHeader").Value = 0 Then
14150:                                  If ByEmpTrb <> sCodEmpresa Or ByCodPatr <> Trim("" & dsettrb.Fields("cttCodPatrAfetado").Value) Or gDtLctoAux <> wgaux Then
                                            ' chama funçãoo de gravação
14155:                                      gDtLctoAux2 = wgaux
14160:                                      wgaux = gDtLctoAux
14165:                                      GravaHeader(ByLinha, sCodEmpresa, ByFilialTrabTransf, ByEmpTrb, ByCodPatr, wgaux, dTotCredito)
14170:                                      gDtLctoAux = gDtLctoAux2
14175:                                      ByEmpTrb = sCodEmpresa
14180:                                      ByFilialTrabTransf = "" & vNroFilialTrb
14185:                                      ByCodPatr = "" & dsettrb.Fields("cttCodPatrAfetado").Value
14190:                                  End If
14195:                              ElseIf dsetEP.Fields("GeracaoTitulo").Value = 2 Or dsetEP.Fields("GeraHeader").Value = 2 Or dsetEP.Fields("GeraHeader").Value = 3 Then
14200:                                  If ByEmpTrb <> sCodEmpresa Or ByFilialTrabTransf <> Trim("" & vNroFilialTrb) Or ByCodPatr <> Trim("" & dsettrb.Fields("cttCodPatrAfetado").Value) Or gDtLctoAux <> wgaux Then
14205:                                      gDtLctoAux2 = wgaux
14210:                                      wgaux = gDtLctoAux
14215:                                      If dsetEP.Fields("GeraHeader").Value = 3 Then
14220:                                          ByLinha = 1
14225:                                          oMovFDet.ID_LINHA = ByLinha
14230:                                          GravaDetalhe()
14235:                                      End If
14240:                                      GravaHeader(ByLinha, sCodEmpresa, ByFilialTrabTransf, ByEmpTrb, ByCodPatr, wgaux, dTotCredito)
14245:                                      gDtLctoAux = gDtLctoAux2
14250:                                      ByEmpTrb = sCodEmpresa
14255:                                      ByFilialTrabTransf = "" & vNroFilialTrb
14260:                                      ByCodPatr = "" & dsettrb.Fields("cttCodPatrAfetado").Value
14265:                                  End If
14270:                              End If
14275:                          Else
14280:                              ByEmpTrb = sCodEmpresa
14285:                              ByFilialTrabTransf = "" & vNroFilialTrb
14290:                              gDtLctoAux = wgaux
14295:                              ByCodPatr = "" & dsettrb.Fields("cttCodPatrAfetado").Value
14300:                          End If
14305:                      End If
14310:                      With oMovFDet
14315:                          .ID_DATA_GERACAO = DataChave
14320:                          .ID_HORA_GERACAO = HoraChave
14325:                          .ID_EMP_CODIGO_HUMANUS = sCodEmpresa
14330:                          .ID_EMP_RAZAO_SOC_HUMANUS = oModObj.CR_fBuscaEmpNome(sCodEmpresa)
14335:                          oFAD.CR_fGetParamGEF(1, sCodEmpresa, 0, 40, sCampoAux)
14340:                          .ID_EMP_COD_FIN_CONTABIL = Strings.Left(sCampoAux, 4)
14345:                          oFAD.CR_fGetParamGEF(1, sCodEmpresa, 0, 42, sCampoAux)
14350:                          .ID_EMP_RAZAO_SOC_FIN_CONT = Strings.Left(sCampoAux, 70)
14355:                          oFAD.CR_fGetParamGEF(1, sCodEmpresa, 0, 41, sCampoAux)
14360:                          .ID_EMP_SUP_FIN_CONTABIL = Strings.Left(sCampoAux, 30)
14365:                          .ID_COMPETENCIA = Mid(lsDtCompet, 5, 4) & "/" & Mid(lsDtCompet, 1, 4)
                                ' With F_TrRubSubGrupo the line's species code and name come from
                                ' the rubric, the name through CR_fGetRubNome with company "000";
                                ' otherwise they come from the species row.
                                If F_TrRubSubGrupo Then
                                    .ID_ESPECIE_PAGAMENTO = dsettrb.Fields("cttCodSubGrupo").Value
                                    .ID_ESPECIE_PAGAMENTO_DENOM = oModObj.CR_fGetRubNome("000", dsettrb.Fields("cttCodSubGrupo").Value)
                                Else
                                    .ID_ESPECIE_PAGAMENTO = dsetEP.Fields("CodEspecie").Value
                                    .ID_ESPECIE_PAGAMENTO_DENOM = dsetEP.Fields("Denominacao").Value
                                End If
14380:                          .ID_SIGLA_AREA = "" & dsetEP.Fields("CodSiglaAreaGeradora").Value
14385:                          .ID_SIGLA_PAGAMENTO = "" & dsetEP.Fields("CodSiglaPagto").Value
14390:                          .ID_TITULO = NroSeqTitulo + 1
14395:                          .ID_SERIE = "" & dsetEP.Fields("CodSeriePagto").Value
14400:                          If IsDBNull(dsetEP.Fields("NroDiasFlout").Value) Then
14405:                              .ID_FLOUT = ""
14410:                              .ID_FLOUT_SINAL = ""
14415:                          ElseIf dsetEP.Fields("NroDiasFlout").Value = 0 Then
14420:                              .ID_FLOUT = ""
14425:                              .ID_FLOUT_SINAL = ""
14430:                          Else
14435:                              .ID_FLOUT = dsetEP.Fields("NroDiasFlout").Value
14440:                              If dsetEP.Fields("SinalFlout").Value = 0 Then
14445:                                  .ID_FLOUT_SINAL = "+"
14450:                              Else
14455:                                  .ID_FLOUT_SINAL = "-"
14460:                              End If
14465:                          End If
14470:                          If Val("" & dsetEP.Fields("PagtoTitulo").Value) = 0 Then
14475:                              .ID_FLOUT_A_P = "A"
14480:                          Else
14485:                              .ID_FLOUT_A_P = "P"
14490:                          End If
14495:                          .ID_NATUREZA_DESPESA = "" & dsetEP.Fields("CodNatDespesa").Value
14500:                          .ID_NATUREZA_DESPESA_DENOM = oModObj.CR_f77GetDescrFinanc(1, "FIN_NATDESPESA", "" & dsetEP.Fields("CodNatDespesa").Value) & ""
14505:                          .ID_DATA_EMISSAO = DataChave
14510:                          .ID_INVOICE = .ID_TITULO
14515:                          .ID_STATUS_TITULO = "" & dsetEP.Fields("CodStatusPagto").Value
14520:                          .ID_STATUS_TITULO_DENOMINACAO = oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", "" & dsetEP.Fields("CodStatusPagto").Value) & ""
14525:                          ByLinha = ByLinha + 1
14530:                          .ID_LINHA = ByLinha
14535:                          If dset.Fields("cstNatureza").Value = "1" Then
14540:                              .ID_NATUREZA_LANCAMENTO = "1"
14545:                          Else
14550:                              .ID_NATUREZA_LANCAMENTO = "2"
14555:                          End If
14560:                          .ID_CLASSE_FINANCEIRA_CODIGO = "" & dset.Fields("ccoReserva").Value
14565:                          If dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
14570:                              .ID_CONTA_CONTABIL = oModObj.CR_fGetContaMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, dsettrb.Fields("cttCodMaoObra").Value)
14575:                              .ID_CLASSE_FINANCEIRA_CODIGO = oModObj.CR_fGetClasseMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, dsettrb.Fields("cttCodMaoObra").Value)
14580:                              iCodHistorico = oModObj.CR_fGetCodHistMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, dsettrb.Fields("cttCodMaoObra").Value)
14585:                              .ID_HISTORICO_CONTABIL = fGetDescrHist(sCodEmpresa, iCodHistorico)
14590:                          Else
14595:                              .ID_CONTA_CONTABIL = "" & dset.Fields("ccoCodContabilExportado").Value
14600:                              .ID_HISTORICO_CONTABIL = fGetDescrHist(sCodEmpresa, "" & dset.Fields("ccoCodHistorico").Value)
14605:                          End If
14610:                          .ID_FILIAL_CODIGO_HUMANUS = "" & vNroFilialTrb
14615:                          oModObj.CR_CodEmpresa = sCodEmpresa
14620:                          .ID_FILIAL_DENOMINACAO_HUMANUS = oModObj.CR_fGetNomeFilial("" & vNroFilialTrb)
14625:                          oFAD.CR_fGetParamGEF(2, sCodEmpresa, vNroFilialTrb, 80, sCampoAux)
14630:                          .ID_FILIAL_COD_FIN_CONTABIL = Strings.Left(sCampoAux, 17)
14635:                          oFAD.CR_fGetParamGEF(2, sCodEmpresa, vNroFilialTrb, 81, sCampoAux)
14640:                          .ID_FILIAL_SUP_FIN_CONTABIL = Strings.Left(sCampoAux, 30)
14645:                          sCalend_Cod = ""
14650:                          sCalend_Den = ""
14655:                          .ID_CALENDARIO = sCalend_Cod
14660:                          .ID_CALENDARIO_DENOMINACAO = sCalend_Den
14665:                          If dsetEP.Fields("UtilizaCalendario").Value = 1 Then
14670:                              fBuscaCalendario(sCodEmpresa, vNroFilialTrb, sCalend_Cod, sCalend_Den)
14675:                              .ID_CALENDARIO = sCalend_Cod
14680:                              .ID_CALENDARIO_DENOMINACAO = sCalend_Den
14685:                          End If
14690:                          If dsetEP.Fields("FloutDtTitulo").Value = 0 Then
                                    'data final da competencia
14695:                              wDtTitulo = dtFim
14700:                          ElseIf dsetEP.Fields("FloutDtTitulo").Value = 1 Then
14705:                              wDtTitulo = dsettrb.Fields("cttDataPagto").Value 'data original do recebimento
14710:                          ElseIf dsetEP.Fields("FloutDtTitulo").Value = 2 Then
                                    'data do processamento
14715:                              wDtTitulo = DataChave
14720:                          Else
14725:                              wDtTitulo = txeDtProcessamento.FormattedText
14730:                          End If
14735:                          wgaux = wDtTitulo
14740:                          .ID_DATA_VENCIMENTO = wgaux
14745:                          If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
14750:                              .ID_TIPO_FORNECEDOR = "I"
14755:                              i = oModObj.CR_fGetCampoUsuario(VB6SpecialMethods.ByVal6(dsettrb.Fields("cttCodPessoa").Value), 9901, sCampoAux)
14760:                              .ID_FORNECEDOR_CODIGO = Strings.Left(sCampoAux, 17)
14765:                              .ID_TIPO_PESSOA_COLABORADOR = dsettrb.Fields("cttTipoPessoa").Value
14770:                              oModObj.CR_fGetNomePessoa(dsettrb.Fields("cttCodPessoa").Value)
14775:                              .ID_MATRICULA_COLABORADOR = oModObj.CR_retMatricula
14780:                              wCPF = oModObj.CR_fBuscaCPF(dsettrb.Fields("cttCodPessoa").Value)
14785:                              .ID_CPF_COLABORADOR = Strings.Left(wCPF, 11)
14790:                              sSituacao_Colab = oModObj.CR_fGetUltSitPessoa(dsettrb.Fields("cttCodPessoa").Value)
14795:                              .ID_SITUACAO_COLABORADOR = Strings.Left(sSituacao_Colab, 2)
14800:                              sSituacao_Colab_Den = fGetNomeUltSit(sSituacao_Colab)
14805:                              .ID_SIT_COLAB_DENOMINACAO = sSituacao_Colab_Den
14810:                              .ID_RAZAO_SOCIAL_FORNECEDOR = oModObj.CR_retNomePessoa
14815:                          Else
14820:                              .ID_TIPO_FORNECEDOR = "G"
14825:                              .ID_FORNECEDOR_CODIGO = "" & dsetEP.Fields("CodFornecedor").Value
14830:                              .ID_TIPO_PESSOA_COLABORADOR = ""
14835:                              .ID_MATRICULA_COLABORADOR = ""
14840:                              .ID_CPF_COLABORADOR = ""
14845:                              .ID_SITUACAO_COLABORADOR = ""
14850:                              .ID_SIT_COLAB_DENOMINACAO = ""
14855:                              sCampoAux = oModObj.CR_f77GetDescrFinanc(1, "FIN_FORNECFIN", "" & dsetEP.Fields("CodFornecedor").Value)
14860:                              .ID_RAZAO_SOCIAL_FORNECEDOR = Strings.Left(sCampoAux, 70)
14865:                          End If
14870:                          .ID_CENTRO_CUSTO_CODIGO = dsettrb.Fields("cttCodCentroCusto").Value
14875:                          sCampoAux = oModObj.CR_fGetNomeCCusto(If(P_EmpCCusto = "000", P_EmpCCusto, sCodEmpresa), dsettrb.Fields("cttCodCentroCusto").Value)
14880:                          .ID_CENTRO_CUSTO_DENOMINACAO = Strings.Left(sCampoAux, 70)
14885:                          .ID_PATR_AFETACAO_CODIGO = ByCodPatr
14890:                          If dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 Or _
                                   dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
14895:                              .ID_MAOOBRA_CODIGO = dsettrb.Fields("cttCodMaoObra").Value
14900:                              sCampoAux = oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value)
14905:                              .ID_MAOOBRA_DENOMINACAO = Strings.Left(sCampoAux, 50)
14910:                          Else
14915:                              .ID_MAOOBRA_CODIGO = ""
14920:                              .ID_MAOOBRA_DENOMINACAO = ""
14925:                          End If
14930:                          .ID_TIME_CODIGO = ""
14935:                          .ID_TIME_DENOMINACAO = ""
14940:                          .ID_PROJETO_CODIGO = ""
14945:                          .ID_PROJETO_DENOMINACAO = ""
14950:                          .ID_PROJETO_ATIVIDADE_CODIGO = ""
14955:                          .ID_PROJETO_ATIVIDADE_DENOM = ""
14960:                          If dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 Or _
                                   dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
14965:                              If dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Then
14970:                                  .ID_PROJETO_CODIGO = ""
14975:                                  .ID_PROJETO_DENOMINACAO = ""
14980:                                  .ID_PROJETO_ATIVIDADE_CODIGO = ""
14985:                                  .ID_PROJETO_ATIVIDADE_DENOM = ""
14990:                              Else
14995:                                  If Not (IsDBNull(dsettrb.Fields("cttCodProjeto").Value)) Then
15000:                                      If dsettrb.Fields("cttCodProjeto").Value = "XXXXXXXXXXXXXXXXX" Then
15005:                                          .ID_PROJETO_CODIGO = ""
15010:                                          .ID_PROJETO_DENOMINACAO = ""
15015:                                      Else
15020:                                          .ID_PROJETO_CODIGO = dsettrb.Fields("cttCodProjeto").Value
15025:                                          sCampoAux = oModObj.CR_fGetNomeProjeto(dsettrb.Fields("cttCodProjeto").Value)
15030:                                          .ID_PROJETO_DENOMINACAO = Strings.Left(sCampoAux, 70)
15035:                                      End If
15040:                                  Else
15045:                                      .ID_PROJETO_CODIGO = ""
15050:                                      .ID_PROJETO_DENOMINACAO = ""
15055:                                  End If
15060:                                  If Not (IsDBNull(dsettrb.Fields("cttCodAtividade").Value)) Then
15065:                                      If dsettrb.Fields("cttCodAtividade").Value = "XXXXXXXXXXXXXXXXX" Then
15070:                                          .ID_PROJETO_ATIVIDADE_CODIGO = ""
15075:                                          .ID_PROJETO_ATIVIDADE_DENOM = ""
15080:                                      Else
15085:                                          .ID_PROJETO_ATIVIDADE_CODIGO = dsettrb.Fields("cttCodAtividade").Value
15090:                                          sCampoAux = oModObj.CR_fGetNomeProjetoAtividade(dsettrb.Fields("cttCodProjeto").Value, dsettrb.Fields("cttCodAtividade").Value)
15095:                                          .ID_PROJETO_ATIVIDADE_DENOM = Strings.Left(sCampoAux, 70)
15100:                                      End If
15105:                                  Else
15110:                                      .ID_PROJETO_ATIVIDADE_CODIGO = ""
15115:                                      .ID_PROJETO_ATIVIDADE_DENOM = ""
15120:                                  End If
15125:                              End If
15130:                          End If
15135:                          .ID_VALOR = oLib.CR_fFormataValor(dsettrb.Fields("VLR").Value)
15140:                          dTotCredito = dTotCredito + dsettrb.Fields("VLR").Value
15145:                          If dsetEP.Fields("GeraHeader").Value = 3 Then
15150:                              .ID_VALOR = dTotCredito
15155:                          End If
15160:                          .ID_MOEDA = Strings.Left("" & dsetEP.Fields("CodMoeda").Value, 3)
15165:                          .ID_APROVADOR_CODIGO = Strings.Left("" & dsetEP.Fields("CodAutPagto").Value, 17)
15170:                          sCampoAux = oModObj.CR_f77GetDescrFinanc(1, "FIN_AUTPAGTIT", "" & dsetEP.Fields("CodAutPagto").Value)
15175:                          .ID_APROVADOR_DENOMINACAO = Strings.Left(sCampoAux, 70)
15180:                          sEmailAprov = oModObj.CR_f77GetDescrFinanc(3, "FIN_AUTPAGTIT", "" & dsetEP.Fields("CodAutPagto").Value)
15185:                          .ID_APROVADOR_EMAIL = Strings.Left(sEmailAprov & "", 70)
15190:                          .ID_USR_HUMANUS_GERADOR = HSIS.UsrNome
15195:                          oModObj.CR_f77BuscaNomeUsr(HSIS.UsrNome, wUsrNome, wEMAIL)
15200:                          .ID_USR_HUMANUS_GERADOR_DENOM = Strings.Left(wUsrNome, 70)
15205:                          .ID_USR_HUMANUS_GERADOR_EMAIL = Strings.Left(wEMAIL, 70)
15210:                          .ID_TEXTO_ERRO = ""
15215:                          .ID_DATA_SYSTEM = DataChave
15220:                          If dsetEP.Fields("GeraHeader").Value <> 3 Then
15225:                              .BuscaChave()
15230:                              .Salva(1)
15235:                          End If
15240:                          If dsetEP.Fields("GeracaoTitulo").Value = 0 And dsetEP.Fields("GeraHeader").Value = 1 Then
15245:                              ByEmpTrb = sCodEmpresa
15250:                              ByFilialTrabTransf = vNroFilialTrb
15255:                              gDtLctoAux = wgaux
15260:                              GravaHeader(ByLinha, sCodEmpresa, ByFilialTrabTransf, ByEmpTrb, ByCodPatr, wgaux, dTotCredito)
15265:                          End If
15270:                      End With
15275:
' Zero-value groups land here, leaving ByLinha, dTotCredito and the open title unchanged.
ProxTrb:
15280:                      dsettrb.MoveNext()
15285:                      VB6Methods.DoEvents6()
15290:                  Loop
15295:
' Accounts with characteristic 19, 20, 22 or 23, and repeats of a 25 or 26 master code, come
' straight here but still count for progress. The bar therefore reaches countreg * wPercentual =
' 100 on the last account; 4 accounts give 25 per step.
ProxConta:
15300:                  countreg = countreg + 1
15305:                  i = CR_fSetProgresso("Geração Integração Contas a Pagar...(Espécie Pagto.: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value & ")", 1, "Processando...", _
                                             "Fase 2/3", _
                                             countreg * wPercentual)
15310:                  dset.MoveNext()
15315:              Loop
15320:              VB6Methods.DoEvents6()
15325:              With oEspPag
15330:                  .CodEmpresa = "000"
15335:                  .CodEspecie = dsetEP.Fields("CodEspecie").Value
15340:                  .TotalSet = False
15345:                  .MontaSet()
15350:                  If .Retorno = 0 Then
15355:                      If dsetEP.Fields("GeracaoTitulo").Value = 0 And dsetEP.Fields("GeraHeader").Value = 1 Then
15360:                          .InicNroSeqTitulo = NroSeqTitulo
15365:                      Else
15370:                          .InicNroSeqTitulo = NroSeqTitulo + 1
15375:                      End If
15380:                      .BuscaChave()
15385:                      .Salva(2)
15390:                  End If
15395:              End With
15400:              iEspProc = iEspProc + 1
15405:              ReDim Preserve vtCodEspecieProc(iEspProc)
15410:              vtCodEspecieProc(iEspProc) = dsetEP.Fields("CodEspecie").Value
                    ' Stored at the same index as the species code, so the undo pairs each species
                    ' with the start number it had when this company read it.
                    ReDim Preserve vtNroSeqTituloProc(iEspProc)
                    vtNroSeqTituloProc(iEspProc) = NroSeqTituloOriginal
15415:              oAudit.CR_Registra("Geração da Integração Contas a Pagar/Compet.Inicial: " & txeCompet.FormattedText & " Compet.Final:" & txeCompetF.FormattedText & "  Espécie de Pagamento: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value & " Data/Hora: " & DataChave & "/" & HoraChave)
15420:              If dsetEP.Fields("GeracaoTitulo").Value = 0 And dsetEP.Fields("GeraHeader").Value = 1 Then
15425:                  dsetEP.MoveNext()
15430:              Else
15435:                  If dsetEP.Fields("GeraHeader").Value = 3 Then
15440:                      ByLinha = 1
15445:                      oMovFDet.ID_LINHA = ByLinha
15450:                      GravaDetalhe()
15455:                  End If
15460:                  GravaHeader(ByLinha, sCodEmpresa, ByFilialTrabTransf, ByEmpTrb, ByCodPatr, wgaux, dTotCredito)
15465:                  dsetEP.MoveNext()
15470:              End If
15475:              ByLinha = 0
15480:              dTotCredito = 0
15485:              TipoFile = 2
15490:          Loop
15495:          VB6Methods.DoEvents6()
15500:          y = 0
15505:          dset = HSIS.BDConexao.Execute("SELECT Count(*) AS C  " & wFrom & wControleSituacao, , 0)
15510:          y = dset.Fields("c").Value
15515:          If y <> 0 Then
15520:              wPercentual = 100 / y
15525:              countreg = 0
15530:          Else
15535:              GoTo FimMarcacao
15540:          End If
15545:          dset = HSIS.BDConexao.Execute("SELECT FICHAFINANC_DETALHE.* " & wFrom & wControleSituacao, , 0)
                ' A second execution of the same query, taken before any UPDATE, so the undo can
                ' walk it from the first row while dset is used up by the marking loop. A payroll
                ' line spread over several cost centers appears once per cost center in this join,
                ' and its UPDATE repeats with the same effect. With opRegAlvo(1) every listed row
                ' already holds 1, so the undo changes none of them.
                dsetMarca = HSIS.BDConexao.Execute("SELECT FICHAFINANC_DETALHE.* " & wFrom & wControleSituacao, , 0)
15550:          i = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Inicializando... ", _
                                     "", 0)
15555:          Do While dset.EOF = False
                    ' marcar indicador de integração
15560:              Sql = "UPDATE FICHAFINANC_DETALHE SET finProcMovIntFin = 1"
15565:              Sql = Sql & " WHERE "
15570:              Sql = Sql & " finCodPessoa = " & dset.Fields("finCodPessoa").Value
15575:              Sql = Sql & " AND finTipoFolha ='" & dset.Fields("finTipoFolha").Value & "'"
15580:              Sql = Sql & " AND finTipoFolhaSecund ='" & dset.Fields("finTipoFolhaSecund").Value & "'"
15585:              Sql = Sql & " AND finDataCompet = " & dset.Fields("finDataCompet").Value
15590:              Sql = Sql & " AND finDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
15595:              Sql = Sql & " AND finCaracFolha = " & dset.Fields("finCaracFolha").Value
15600:              Sql = Sql & " AND finCodigoRubrica = " & dset.Fields("finCodigoRubrica").Value
15605:              HSIS.BDConexao.Execute(Sql, , -1)
15610:              countreg = countreg + 1
15615:              If countreg Mod 100 = 0 Then
15620:                  i = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Marcação Registros Processados...", _
                                             "Fase 3/3", countreg * wPercentual)
15625:              End If
15630:              dset.MoveNext()
15635:              VB6Methods.DoEvents6()
15640:          Loop
15645:          i = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Marcação Registros Processados...", _
                                     "Fase 3/3", 100)
15650:          VB6Methods.MsgBox6("Rotina concluída com sucesso!", vbInformation, Me.Caption)
15655:          CR_sResetProgresso()
15660:
' A zero count in the phase 3 query jumps here: nothing is marked and no success message appears,
' but the audit line is still written.
FimMarcacao:
15665:          oAudit.CR_Registra("Geração da Integração Contas a Pagar/Compet.Inicial: " & txeCompet.FormattedText & " Contas a Pagar/Compet.Final: " & txeCompetF.FormattedText)
15670:      End If
15675:
' Reached after FimMarcacao, or directly when phase 1 saved no work line. The next company keeps
' DataChave and HoraChave unless its own key loop finds them taken for that company code.
ProxEmpresa:
15680:  Next
15685:
' Each GoTo fim resets the progress bar before jumping, as does the undo before Resume fim; here
' only the mouse pointer is restored before leaving.
fim:
15690:  VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
15695:  Exit Sub
15700:
' CR_TrataErros decides the next step. A return of 4 retries the failing statement and 5 skips it.
' Otherwise the output of the current DataChave, HoraChave and company is undone and the run
' stops: headers are removed through oMovFHea.RemoveChavePrinc. Each species in vtCodEspecieProc
' gets back the InicNroSeqTitulo it had when this company opened it (vtNroSeqTituloProc), clamped
' at 0. The payroll rows that phase 3 found not yet integrated (dsetMarca) get finProcMovIntFin =
' 0; before phase 3 there are none. The handler then resumes at fim.
TrataErro:
15705:  If TamQuebra = 1 Then
15710:      i = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Geração Integração Contas a Pagar PC1: " & TamQuebra & " Lin.: " & Erl & " SQl.: " & wCompetencia)
15715:  Else
15720:      i = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Geração Integração Contas a Pagar PC2: " & TamQuebra & " Lin.: " & Erl & " SQl.: " & Sql)
15725:  End If
15730:  Select Case i
            ' Resume re-executes the statement that raised the error, such as the same Execute or
            ' Salva call, with every variable as it was.
            Case 4
                Resume
            ' Resume Next carries on after the failed statement. A skipped SalvaProjAtiv still
            ' sets TamQuebra to 6 and counts the line in countreg, and a skipped Execute leaves
            ' the previous recordset in dset.
            Case 5
                Resume Next
15735:  End Select
15755:  VB6Methods.MsgBox6("Aguarde, removendo geração parcial em função do erro!", vbCritical, "Exclusão Geração Parcial")
15760:  oMovFHea.ID_DATA_GERACAO = DataChave
15765:  oMovFHea.ID_HORA_GERACAO = HoraChave
15770:  oMovFHea.ID_EMP_CODIGO_HUMANUS = sCodEmpresa
15775:  oMovFHea.RemoveChavePrinc()
15780:  For x = 1 To iEspProc
15785:      With oEspPag
15790:          .CodEmpresa = "000"
15795:          .CodEspecie = vtCodEspecieProc(x)
15800:          .TotalSet = False
15805:          .MontaSet()
15810:          If .Retorno = 0 Then
15815:              .InicNroSeqTitulo = vtNroSeqTituloProc(x)
15820:              If CDbl(.InicNroSeqTitulo) < 0 Then
15825:                  .InicNroSeqTitulo = 0
15830:              End If
15835:              .BuscaChave()
15840:              .Salva(2)
15845:          End If
15850:      End With
15855:  Next
15885:  countreg = 0
15905:  dset = dsetMarca
15910:  i = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Inicializando... ", _
                             "", 0)
15915:  Do While Not dset Is Nothing AndAlso dset.EOF = False
15920:      Sql = "UPDATE FICHAFINANC_DETALHE SET finProcMovIntFin = 0"
15925:      Sql = Sql & " WHERE "
15930:      Sql = Sql & " finCodPessoa = " & dset.Fields("finCodPessoa").Value
15935:      Sql = Sql & " AND finTipoFolha ='" & dset.Fields("finTipoFolha").Value & "'"
15940:      Sql = Sql & " AND finTipoFolhaSecund ='" & dset.Fields("finTipoFolhaSecund").Value & "'"
15945:      Sql = Sql & " AND finDataCompet = " & dset.Fields("finDataCompet").Value
15950:      Sql = Sql & " AND finDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
15955:      Sql = Sql & " AND finCaracFolha = " & dset.Fields("finCaracFolha").Value
15960:      Sql = Sql & " AND finCodigoRubrica = " & dset.Fields("finCodigoRubrica").Value
            ' A row that an earlier run had integrated keeps its mark.
15965:      If Val("" & dset.Fields("finProcMovIntFin").Value) <> 1 Then HSIS.BDConexao.Execute(Sql, , -1)
15970:      countreg = countreg + 1
15975:      If countreg Mod 100 = 0 Then
15980:          i = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Desmarcando Registros Processados...", _
                                     "Fase 1/1", countreg * wPercentual)
15985:      End If
15990:      dset.MoveNext()
15995:      VB6Methods.DoEvents6()
16000:  Loop
16005:  CR_sResetProgresso()
16010:  Resume fim

    End Sub

End Class
