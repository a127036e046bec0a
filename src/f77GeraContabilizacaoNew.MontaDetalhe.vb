' Builds the detailed accounting mirror for the company in sCodEmpresaProc and exports it as a
' semicolon-separated CSV file. It walks the account structure of the chosen chart of accounts
' and, for each account row, reads the matching summarised work rows from CONTABIL_TRAB or
' CONTABIL_TRAB_PROJ_ATIV. It then expands each work row into one CONTABIL_TRAB_DETALHE row per
' payroll item, taken from payroll sheets, branch allocation or project allocation. A second query
' joins those detail rows with payroll header, company, optional business line or project, and job
' data to write the file. Form-level state (competence, payroll arrays, option buttons, company
' codes) must be set before the call.
Imports VBLibrary

Partial Class f77GeraContabilizacaoNew
  Inherits VB6Form

  ''' <summary>
  ''' The detail table is rebuilt per company: existing CONTABIL_TRAB_DETALHE rows for
  ''' sCodEmpresaProc are deleted only when the count query finds at least one account row, so with
  ''' zero accounts the old detail rows stay and no file is written. The outer loop runs over
  ''' account rows ordered by master then detail account. The inner loop runs over work rows. For
  ''' each work row, one payroll query fills F, and its rows are inserted one by one or in batches
  ''' depending on HSIS.BDClasse.
  ''' </summary>
  Private Sub sMontaContabilDetalhe()

10000: On Error GoTo ErrorHandler

    ' Holds the payroll-item rows for the current work row. Each inserted detail row mixes three
    ' sources: company, branch, cost centre, lotação, person, group, subgroup and master account
    ' from the work row; exported account and labour code from the account row; payroll type,
    ' dates, rubric and values from F. After the loops, F is reused for the CSV join query.
    Dim F As ADODB.Recordset
    ' i counts account rows, skipped ones included, to drive the first progress bar, and is reset
    ' to 0 to count exported lines in the second. iTotLinha counts statements waiting in the
    ' current batch. With 250 payroll rows and a non-zero BDClasse, a batch of 100 is sent when
    ' the 101st and the 201st rows arrive, and the last 50 are sent after the loop.
    Dim i, iTotLinha As Integer
    ' Progress step per account row, equal to 100 divided by the count of account rows. With 4
    ' accounts, x is 25, so after the third row the bar shows 75. The export phase reuses the same
    ' step, which is why its percentage is capped at 100 with Math.Min.
    Dim x As Single
    ' xx walks the payroll arrays from index 1 to their upper bound. z stays 0 until the first
    ' entry for the current company is met: that entry opens the filter with "AND ((", and every
    ' later entry adds " OR (". iRet receives the progress calls' results and the error dialog's
    ' answer.
    Dim xx, z, iRet As Short
    ' File number from FreeFile6, used to open, write and close the CSV file.
    Dim y As Short
    ' Becomes True only when the LINHA_NEGOCIO_PROJETO check succeeds. It decides whether the
    ' export query selects and joins business line and project data, and whether the loop reads
    ' those columns.
    Dim bHavCCFolha As Boolean

    ' Remembers the last master account processed for characteristic codes 25 and 26. Account rows
    ' arrive ordered by master account, so only the first such row of each master is expanded and
    ' the following ones jump to the skip label. Both codes share this variable, so a code-25 row
    ' followed by a code-26 row under the same master also skips the second.
    Dim sCodContaEstrutMestra As String = ""
    ' Built from HSIS.DiretorioTemp, the fixed prefix CONTABIL_TRAB_DETALHE_ and the competence
    ' text box, with a .csv extension. The output format is rewritten on every run.
    Dim sNomArqErrCtb As String = ""
    ' Collects either the header line or one data line of the CSV before it is written.
    Dim sTxtErr As String = ""
    ' Shared FROM and WHERE clauses, so the count query and the row query see the same account
    ' set. Accounts qualify when their organisational company is '000' or the company being
    ' processed, within the company's chart of accounts P_EmpPlnContbl and the plan vrTpPlanoUtl.
    Dim sSqlBase As String = ""
    ' When HSIS.BDClasse is 1, each batch of INSERT statements, each ending with ';', is wrapped
    ' between this prefix and sTxtFimErr so the batch runs as one block. For other non-zero
    ' classes the batch is sent unwrapped.
    Dim sTxtLinErr As String = ""
    Dim sTxtFimErr As String = ""
    ' Reused for every statement; the error handler shows its last value. For a work row, the
    ' source table is chosen as follows. With opContbl(2) off and opGeracao(0) on,
    ' CONTABIL_TRAB_PROJ_ATIV is read when the custom is CST0004, CT_TipoContabilização is 2 or
    ' CT_TipoRateioProjeto is non-zero. With opGeracao(0) off, CONTABIL_TRAB is always read.
    ' Otherwise CONTABIL_TRAB is read only when CT_TipoRateioProjeto is 0 and
    ' CT_TipoContabilização is not 2.
    Dim sSql As String = ""
    ' Filled per CSV line only when bHavCCFolha is set; otherwise left empty so the Linha and
    ' Projeto columns still appear, blank.
    Dim sCodLinha As String = ""
    Dim sCodProjeto As String = ""

10085: sSqlBase = " FROM CONTA_ESTRUTURA, CONTA_CONTABIL"
10090: sSqlBase = sSqlBase & " WHERE cstCodEmpresa = ccoCodEmpresa"
10095: sSqlBase = sSqlBase & " AND cstCodPlanoContas = ccoCodPlanoContas"
10100: sSqlBase = sSqlBase & " AND cstCodContaEstrutMestra = ccoCodContaEstrutMestra"
10105: sSqlBase = sSqlBase & " AND CONTA_ESTRUTURA.cstCodEmpresa = '" & P_EmpPlnContbl & "'"
10110: sSqlBase = sSqlBase & " AND CONTA_ESTRUTURA.cstCodPlanoContas = '" & vrTpPlanoUtl & "'"
10115: sSqlBase = sSqlBase & " AND (CONTA_CONTABIL.ccoCaracOrgEmpresa = '000' OR CONTA_CONTABIL.ccoCaracOrgEmpresa = '" & sCodEmpresaProc & "')"

10120: sSql = "SELECT Count(*) AS TotReg" & sSqlBase

10125: dset = HSIS.BDConexao.Execute(sSql, , 0)

10130: If (Val("" & dset.Fields("TotReg").Value) > 0) Then

10135:   sSql = "DELETE FROM CONTABIL_TRAB_DETALHE WHERE CodEmpresa = '" & sCodEmpresaProc & "'"

10140:   HSIS.BDConexao.Execute(sSql)

      '-> Barra de progresso
10145:   iRet = CR_fSetProgresso("Geração do Espelho da Contabilização...", 1, "Inicializando... ", "", 0)

10150:   x = 100 / dset.Fields("TotReg").Value
10155:   i = 0

10160:   sCodContaEstrutMestra = ""

      '-> execucao da sql
10165:   sSql = "SELECT * " & sSqlBase

10170:   sSql = sSql & " ORDER BY ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe ASC"
10175:   dset = HSIS.BDConexao.Execute(sSql, , 0)

10180:   While dset.EOF = False

10185:     If ((dset.Fields("cstCaractOrganiz").Value = 21 _
              Or dset.Fields("cstCaractOrganiz").Value = 24 _
              Or dset.Fields("cstCaractOrganiz").Value = 25 _
              Or dset.Fields("cstCaractOrganiz").Value = 26) And (opContbl.Item(2).Value = False Or CT_TipoRateioProjeto = 0)) Then GoTo J4_Linha


10200:     If ((dset.Fields("cstCaractOrganiz").Value = 19 _
               Or dset.Fields("cstCaractOrganiz").Value = 20 _
               Or dset.Fields("cstCaractOrganiz").Value = 22 _
               Or dset.Fields("cstCaractOrganiz").Value = 23) And (opContbl.Item(2).Value = False Or CT_TipoRateioProjeto <> 0 And opGeracao.Item(3).Value = False)) Then GoTo J4_Linha

10215:     If (dset.Fields("cstCaractOrganiz").Value = 25) Then
10220:       If dset.Fields("cstCodContaEstrutMestra").Value <> sCodContaEstrutMestra Then
10225:         sCodContaEstrutMestra = dset.Fields("cstCodContaEstrutMestra").Value
          Else
10235:         GoTo J4_Linha
          End If
        End If

10250:     If (dset.Fields("cstCaractOrganiz").Value = 26) Then
10255:       If dset.Fields("cstCodContaEstrutMestra").Value <> sCodContaEstrutMestra Then
10260:         sCodContaEstrutMestra = dset.Fields("cstCodContaEstrutMestra").Value
          Else
10270:         GoTo J4_Linha
          End If
        End If


10285:     sSql = "SELECT *"

10290:     If ((opContbl.Item(2).Value = False) And opGeracao.Item(0).Value = True) Then
10295:       If P_CstGlb = "CST0004" Or CT_TipoContabilização = 2 Or CT_TipoRateioProjeto <> 0 Then
10300:         sSql = sSql & " FROM CONTABIL_TRAB_PROJ_ATIV"
          Else
10310:         sSql = sSql & " FROM CONTABIL_TRAB"
          End If
        ElseIf (opGeracao.Item(0).Value = False) Then
10325:       sSql = sSql & " FROM CONTABIL_TRAB"
        Else
10335:       If (CT_TipoRateioProjeto = 0) And (CT_TipoContabilização <> 2) Then
10340:         sSql = sSql & " FROM CONTABIL_TRAB"
          Else
10350:         sSql = sSql & " FROM CONTABIL_TRAB_PROJ_ATIV"
          End If
        End If

10365:     sSql = sSql & " WHERE cttCodEmpresa = '" & sCodEmpresaProc & "'"

10370:     sSql = sSql & " AND cttCodContaEstrutMestra = '" & dset.Fields("cstCodContaEstrutMestra").Value & "'"


10375:     Select Case dset.Fields("cstCaractOrganiz").Value
          ' Characteristic codes 5, 6 and 16 restrict work rows to the account's branch. Any code
          ' not listed here adds no branch or cost-centre filter, leaving only the master account
          ' and the optional employee-characteristic filters that follow.
          Case 5, 6, 16
10380:         sSql = sSql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value
          ' Codes 7 and 20 restrict work rows to both the account's branch and its cost centre.
          Case 7, 20
10385:         sSql = sSql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value
            ' Cost centre is quoted as text, while the branch number above is appended unquoted as
            ' a number.
            sSql = sSql & " AND cttCodCentroCusto ='" & dset.Fields("ccoCaracOrgCentroCusto").Value & "'"

        End Select

10395:     If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then
10400:       sSql = sSql & " AND cttTipoSalar = '" & dset.Fields("ccoCaracFuncTipoSalar").Value & "'"
        End If

10410:     If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then
10415:       sSql = sSql & " AND cttCodReceb = '" & dset.Fields("ccoCaracFuncCodReceb").Value & "'"
        End If

10425:     If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then
10430:       sSql = sSql & " AND cttTipoPessoa = '" & dset.Fields("ccoCaracFuncTipoPessoa").Value & "'"
        End If

10440:     If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then
10445:       sSql = sSql & " AND cttCodMaoObra = '" & dset.Fields("ccoCaracFuncCodMaoObra").Value & "'"
        End If

10455:     dsetTRB = HSIS.BDConexao.Execute(sSql, , 0)

10460:     While dsetTRB.EOF = False

10465:       If opContbl.Item(0).Value = True Then

10470:         sSql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, finCodPessoa, "
10475:         sSql = sSql & " fihTipoFolha AS TipoFolha, fihTipoFolhaSecund AS TipoFolhaSecund, fihDataCompet AS DataCompet,"
10480:         sSql = sSql & " fihDtInicVigencia AS DtInicVigencia, fihDtFimVigencia AS DtFimVigencia, fihCaracFolha AS CaracFolha, "
10485:         sSql = sSql & " finValorReferencia AS ValRef, finValorMonetario AS ValMon, "
10490:         sSql = sSql & " grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica,"
10495:         sSql = sSql & " mapCodCentroCusto, mapParticipacao"
10500:         If P_CstGlb = "CST0004" Then
10505:           sSql = sSql & ", CodLinha, CodProjeto"
            End If
10515:         sSql = sSql & " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER, "
10520:         If P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
10525:           sSql = sSql & " FICHAFINANC_DETALHE" & HSIS.WithNolock & ",  MAPA_CUSTO, CST_CENTRO_CUSTO_GRUPO"
            ElseIf P_CstGlb = "CST0004" Then
10535:           sSql = sSql & " FICHAFINANC_DETALHE" & HSIS.WithNolock & ", MAPA_CUSTO, EMPRESA_DESCRITOR, LINHA_NEGOCIO_PROJETO"
            Else
10545:           sSql = sSql & " FICHAFINANC_DETALHE" & HSIS.WithNolock & ", MAPA_CUSTO"
            End If
10555:         sSql = sSql & " WHERE "
10560:         sSql = sSql & " fihCodPessoa = finCodPessoa"
10565:         sSql = sSql & " AND fihDataCompet = finDataCompet"
10570:         sSql = sSql & " AND fihTipoFolha = finTipoFolha"
10575:         sSql = sSql & " AND fihTipoFolhaSecund = finTipoFolhaSecund"
10580:         sSql = sSql & " AND fihDtInicVigencia = finDtInicVigencia"
10585:         sSql = sSql & " AND fihCaracFolha = finCaracFolha"
10590:         sSql = sSql & " AND grrCodigoRubrica = finCodigoRubrica"
10595:         sSql = sSql & " AND fihCodLotacao = mapCodLotacao"
10600:         If P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
10605:           sSql = sSql & " AND mapCodCentroCusto = cstccuCodCentroCusto"
10610:           sSql = sSql & " AND cstccuCodEmpresa = '" & P_EmpCCusto & "'"
10615:           sSql = sSql & " AND cstccuGrupo = '" & Replace(txGrupo.Text, "'", "''") & "'"

            ElseIf P_CstGlb = "CST0004" Then
10625:           sSql = sSql & " AND fihCodEmpresa=dcrCodEmpresa"
10630:           sSql = sSql & " AND fihCodLotacao = CodLotacao"
10635:           sSql = sSql & " AND CodEmpLotac = dcrCodEmpLotac"
10640:           sSql = sSql & " AND CodEmpCCusto = dcrCodEmpCCusto"
10645:           sSql = sSql & " AND mapCodCentroCusto = CodCentroCusto"
10650:           sSql = sSql & " AND CodEmpLinha = dcrCodEmpCCusto"
10655:           sSql = sSql & " AND CodEmpProjeto = '" & sCodEmpresaProc & "'"
            End If

10665:         sSql = sSql & " AND mapCodEmpresa = '" & P_EmpLotac & "'"
10670:         sSql = sSql & " AND grrCodEmpresa = '" & P_EmpRubrica & "'"
10675:         sSql = sSql & " AND grrCodGrupo = " & dsetTRB.Fields("cttCodGrupo").Value
10680:         sSql = sSql & " AND grrCodSubGrupo = " & dsetTRB.Fields("cttCodSubGrupo").Value
10685:         sSql = sSql & " AND grrReferValor = 1"
10690:         sSql = sSql & " AND fihCodEmpresa = '" & dsetTRB.Fields("cttCodEmpresa").Value & "'"
10695:         sSql = sSql & " AND fihDataCompet = " & llCompetencia
10700:         sSql = sSql & " AND fihCodPessoa = " & dsetTRB.Fields("cttCodPessoa").Value

10705:         z = 0
10710:         For xx = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)

10715:           If vtCodEmpresa(xx) = sCodEmpresaProc Then
10720:             If z = 0 Then
10725:               If vtTpFol(xx) <> 2 Then
10730:                 sSql = sSql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(xx), HSIS.BDClasse) & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(xx), HSIS.BDClasse) & " AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                  Else
10740:                 sSql = sSql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                  End If
10750:               z = 1
                Else
10760:               If vtTpFol(xx) <> 2 Then
10765:                 sSql = sSql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(xx), HSIS.BDClasse) & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(xx), HSIS.BDClasse) & " AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                  Else
10775:                 sSql = sSql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                  End If
                End If
              End If
            Next xx

10800:         If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
10805:           sSql = sSql & ")"
            End If


          ElseIf opContbl.Item(1).Value = True Then

10820:         sSql = "SELECT rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, "
10825:         sSql = sSql & " rtlTipoFolha AS TipoFolha, rtlTipoFolhaSecund AS TipoFolhaSecund, rtlDataCompet AS DataCompet,"
10830:         sSql = sSql & " rtlDtInicVigencia AS DtInicVigencia, rtlDtFimVigencia AS DtFimVigencia, rtlCaracFolha AS CaracFolha, "
10835:         sSql = sSql & " rtlValorReferencia AS ValRef, rtlValorMonetario AS ValMon, "
10840:         sSql = sSql & " grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica,"
10845:         sSql = sSql & " mapCodCentroCusto, mapParticipacao"
10850:         If P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
10855:           sSql = sSql & " FROM GRUPAMENTO_RUBRICA, RATEIO_LOTAC, MAPA_CUSTO, CST_CENTRO_CUSTO_GRUPO"
            Else
10865:           sSql = sSql & " FROM GRUPAMENTO_RUBRICA, RATEIO_LOTAC, MAPA_CUSTO"
            End If
10875:         sSql = sSql & " WHERE "
10880:         sSql = sSql & " grrCodigoRubrica = rtlCodigoRubrica "
10885:         sSql = sSql & " AND rtlCodLotacao = mapCodLotacao"
10890:         If P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
10895:           sSql = sSql & " AND mapCodCentroCusto = cstccuCodCentroCusto"
10900:           sSql = sSql & " AND cstccuCodEmpresa = '" & P_EmpCCusto & "'"
10905:           sSql = sSql & " AND cstccuGrupo = '" & Replace(txGrupo.Text, "'", "''") & "'"
            End If
10915:         sSql = sSql & " AND mapCodEmpresa='" & P_EmpLotac & "'"
10920:         sSql = sSql & " AND grrCodEmpresa = '" & P_EmpRubrica & "'"
10925:         sSql = sSql & " AND grrCodGrupo = " & dsetTRB.Fields("cttCodGrupo").Value
10930:         sSql = sSql & " AND grrCodSubGrupo = " & dsetTRB.Fields("cttCodSubGrupo").Value
10935:         sSql = sSql & " AND grrReferValor = 1"
10940:         sSql = sSql & " AND rtlCodEmpresa = '" & dsetTRB.Fields("cttCodEmpresa").Value & "'"
10945:         sSql = sSql & " AND rtlDataCompet = " & llCompetencia
10950:         sSql = sSql & " AND rtlCodPessoa = " & dsetTRB.Fields("cttCodPessoa").Value

10955:         z = 0
10960:         For xx = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)

10965:           If vtCodEmpresa(xx) = sCodEmpresaProc Then
10970:             If z = 0 Then
10975:               If vtTpFol(xx) <> 2 Then
10980:                 sSql = sSql & " AND ((rtlTipoFolhaSecund = '" & vtCodFolha(xx) & "'"
10985:                 sSql = sSql & " AND rtlDtInicVigencia =" & oLib.CR_FormatData(vtDtInicVigencia(xx), HSIS.BDClasse)
10990:                 sSql = sSql & " AND rtlDtFimVigencia =" & oLib.CR_FormatData(vtDtFimVigencia(xx), HSIS.BDClasse)
10995:                 sSql = sSql & " AND rtlCaracFolha = " & vtCaracFolha(xx) & ")"
                  Else
11005:                 sSql = sSql & " AND ((rtlTipoFolhaSecund = '" & vtCodFolha(xx) & "'"
11010:                 sSql = sSql & " AND rtlCaracFolha = " & vtCaracFolha(xx) & ")"
                  End If
11020:               z = 1
                Else
11030:               If vtTpFol(xx) <> 2 Then
11035:                 sSql = sSql & " OR (rtlTipoFolhaSecund = '" & vtCodFolha(xx) & "'"
11040:                 sSql = sSql & " AND rtlDtInicVigencia =" & oLib.CR_FormatData(vtDtInicVigencia(xx), HSIS.BDClasse)
11045:                 sSql = sSql & " AND rtlDtFimVigencia =" & oLib.CR_FormatData(vtDtFimVigencia(xx), HSIS.BDClasse)
11050:                 sSql = sSql & " AND rtlCaracFolha = " & vtCaracFolha(xx) & ")"
                  Else
11060:                 sSql = sSql & " OR (rtlTipoFolhaSecund = '" & vtCodFolha(xx) & "'"
11065:                 sSql = sSql & " AND rtlCaracFolha = " & vtCaracFolha(xx) & ")"
                  End If
                End If
              End If
            Next xx

11090:         If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
11095:           sSql = sSql & ")"
            End If
          Else
11110:         If CT_TipoRateioProjeto = 0 Then
11115:           sSql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, fihCodPessoa, "
11120:           sSql = sSql & " fihTipoFolha AS TipoFolha, fihTipoFolhaSecund AS TipoFolhaSecund, fihDataCompet AS DataCompet,"
11125:           sSql = sSql & " fihDtInicVigencia AS DtInicVigencia, fihDtFimVigencia AS DtFimVigencia, fihCaracFolha AS CaracFolha, "
11130:           sSql = sSql & " rtpValorReferencia AS ValRef, rtpValorMonetario AS ValMon, "
11135:           sSql = sSql & " grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica,"
11140:           sSql = sSql & " rtpCodProjeto, mapCodCentroCusto, mapParticipacao"
11145:           sSql = sSql & " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER, "
11150:           sSql = sSql & " RATEIO_PROJETO, MAPA_CUSTO"
11155:           sSql = sSql & " WHERE "
11160:           sSql = sSql & " fihCodPessoa = rtpCodPessoa"
11165:           sSql = sSql & " AND fihTipoFolha = rtpTipoFolha"
11170:           sSql = sSql & " AND fihTipoFolhaSecund = rtpTipoFolhaSecund"
11175:           sSql = sSql & " AND fihDataCompet = rtpDataCompet"
11180:           sSql = sSql & " AND fihDtInicVigencia = rtpDtInicVigencia"
11185:           sSql = sSql & " AND fihCaracFolha = rtpCaracFolha"
11190:           sSql = sSql & " AND rtpCodigoRubrica = grrCodigoRubrica"
11195:           sSql = sSql & " AND fihCodLotacao = mapCodLotacao"
11200:           sSql = sSql & " AND mapCodEmpresa='" & P_EmpLotac & "'"
11205:           sSql = sSql & " AND grrCodEmpresa = '" & P_EmpRubrica & "'"
11210:           sSql = sSql & " AND grrCodGrupo = " & dsetTRB.Fields("cttCodGrupo").Value
11215:           sSql = sSql & " AND grrCodSubGrupo = " & dsetTRB.Fields("cttCodSubGrupo").Value
11220:           sSql = sSql & " AND grrReferValor = 1"
11225:           sSql = sSql & " AND fihCodEmpresa='" & dsetTRB.Fields("cttCodEmpresa").Value & "'"
11230:           sSql = sSql & " AND fihDataCompet = " & llCompetencia
11235:           sSql = sSql & " AND fihCodPessoa = " & dsetTRB.Fields("cttCodPessoa").Value
11240:           z = 0
11245:           For xx = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
11250:             If vtCodEmpresa(xx) = sCodEmpresaProc Then
11255:               If z = 0 Then
11260:                 If vtTpFol(xx) <> 2 Then
11265:                   sSql = sSql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(xx), HSIS.BDClasse) & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(xx), HSIS.BDClasse) & " AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                    Else
11275:                   sSql = sSql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                    End If
11285:                 z = 1
                  Else
11295:                 If vtTpFol(xx) <> 2 Then
11300:                   sSql = sSql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(xx), HSIS.BDClasse) & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(xx), HSIS.BDClasse) & " AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                    Else
11310:                   sSql = sSql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                    End If
                  End If
                End If
              Next xx
11335:           If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
11340:             sSql = sSql & ")"
              End If

            Else

11355:           sSql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, fihCodPessoa, "
11360:           sSql = sSql & " fihTipoFolha AS TipoFolha, fihTipoFolhaSecund AS TipoFolhaSecund, fihDataCompet AS DataCompet,"
11365:           sSql = sSql & " fihDtInicVigencia AS DtInicVigencia, fihDtFimVigencia AS DtFimVigencia, fihCaracFolha AS CaracFolha, "
11370:           sSql = sSql & " rtpValorReferencia AS ValRef, rtpValorMonetario AS ValMon, "
11375:           sSql = sSql & " grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica,"
11380:           sSql = sSql & " rtpCodProjeto, rtpCodAtividade, mapCodCentroCusto, mapParticipacao"
11385:           sSql = sSql & " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER, "
11390:           sSql = sSql & " RATEIO_PROJETO_ATIV, MAPA_CUSTO, CENTRO_CUSTO"
11395:           sSql = sSql & " WHERE "
11400:           sSql = sSql & " fihCodPessoa = rtpCodPessoa"
11405:           sSql = sSql & " AND fihDataCompet = rtpDataCompet"
11410:           sSql = sSql & " AND fihTipoFolha = rtpTipoFolha"
11415:           sSql = sSql & " AND fihTipoFolhaSecund = rtpTipoFolhaSecund"
11420:           sSql = sSql & " AND fihDtInicVigencia = rtpDtInicVigencia"
11425:           sSql = sSql & " AND fihCaracFolha = rtpCaracFolha"
11430:           sSql = sSql & " AND rtpCodigoRubrica = grrCodigoRubrica"
11435:           sSql = sSql & " AND rtpCodLotacao = mapCodLotacao"
11440:           sSql = sSql & " AND mapCodCentroCusto=ccuCodCentroCusto"
11445:           sSql = sSql & " AND ccuCodEmpresa='" & P_EmpCCusto & "'"
11450:           sSql = sSql & " AND mapCodEmpresa='" & P_EmpLotac & "'"
11455:           sSql = sSql & " AND grrCodEmpresa = '" & P_EmpRubrica & "'"
11460:           sSql = sSql & " AND grrCodGrupo = " & dsetTRB.Fields("cttCodGrupo").Value
11465:           sSql = sSql & " AND grrCodSubGrupo = " & dsetTRB.Fields("cttCodSubGrupo").Value
11470:           sSql = sSql & " AND grrReferValor = 1"
11475:           sSql = sSql & " AND fihCodEmpresa = '" & dsetTRB.Fields("cttCodEmpresa").Value & "'"
11480:           sSql = sSql & " AND fihDataCompet = " & llCompetencia
11485:           sSql = sSql & " AND fihCodPessoa = " & dsetTRB.Fields("cttCodPessoa").Value
11490:           z = 0
11495:           For xx = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
11500:             If vtCodEmpresa(xx) = sCodEmpresaProc Then
11505:               If z = 0 Then
11510:                 If vtTpFol(xx) <> 2 Then
11515:                   sSql = sSql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(xx), HSIS.BDClasse) & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(xx), HSIS.BDClasse) & " AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                    Else
11525:                   sSql = sSql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                    End If
11535:                 z = 1
                  Else
11545:                 If vtTpFol(xx) <> 2 Then
11550:                   sSql = sSql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(xx), HSIS.BDClasse) & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(xx), HSIS.BDClasse) & " AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                    Else
11560:                   sSql = sSql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(xx) & "' AND fihCaracFolha = " & vtCaracFolha(xx) & ")"
                    End If
                  End If
                End If
              Next xx
11585:           If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
11590:             sSql = sSql & ")"
              End If
            End If
          End If
11610:       F = HSIS.BDConexao.Execute(sSql, , 0)

11615:       If (HSIS.BDClasse = 0) Then

11620:         While F.EOF = False
11625:           sSql = "INSERT INTO CONTABIL_TRAB_DETALHE VALUES ('" & dsetTRB.Fields("cttCodEmpresa").Value & "'" & "," & dsetTRB.Fields("cttNroFilial").Value & "," & "'" & dsetTRB.Fields("cttCodCentroCusto").Value & "'" & "," & "'" & dsetTRB.Fields("cttCodlotacao").Value & "'" & "," & dsetTRB.Fields("cttCodPessoa").Value & "," & dsetTRB.Fields("cttCodGrupo").Value & "," & dsetTRB.Fields("cttCodSubGrupo").Value & "," & "'" & dsetTRB.Fields("cttCodContaEstrutMestra").Value & "'" & "," & "'" & dset.Fields("ccoCodContabilExportado").Value & "'" & "," & "'" & F.Fields("TipoFolha").Value & "'" & "," & "'" & F.Fields("TipoFolhaSecund").Value & "'" & "," & F.Fields("DataCompet").Value & "," & oLib.CR_fFormatData(F.Fields("DtInicVigencia").Value, HSIS.BDClasse) & "," & oLib.CR_fFormatData(F.Fields("DtFimVigencia").Value, HSIS.BDClasse) & "," & F.Fields("CaracFolha").Value & "," & F.Fields("grrCodigoRubrica").Value & "," & oLib.CR_fDesformatVlr(F.Fields("ValRef").Value) & "," & oLib.CR_fDesformatVlr(F.Fields("ValMon").Value) & "," & "'" & dset.Fields("ccoCaracFuncCodMaoObra").Value & "'" & ")"
11630:           HSIS.BDConexao.Execute(sSql)
11635:           F.MoveNext()
            End While
          Else
11645:         sTxtLinErr = "BEGIN "
11650:         sTxtFimErr = "END; "
11655:         iTotLinha = 0
11660:         sSql = ""

11665:         While F.EOF = False

11670:           If (iTotLinha = 100) Then
11675:             If (HSIS.BDClasse = 1) Then
11680:               sSql = sTxtLinErr & sSql & sTxtFimErr
                End If
11690:             HSIS.BDConexao.Execute(sSql)
11695:             sSql = ""
11700:             iTotLinha = 0
              End If
11710:           sSql = sSql & "INSERT INTO CONTABIL_TRAB_DETALHE VALUES ('" & dsetTRB.Fields("cttCodEmpresa").Value & "'" & "," & dsetTRB.Fields("cttNroFilial").Value & "," & "'" & dsetTRB.Fields("cttCodCentroCusto").Value & "'" & "," & "'" & dsetTRB.Fields("cttCodlotacao").Value & "'" & "," & dsetTRB.Fields("cttCodPessoa").Value & "," & dsetTRB.Fields("cttCodGrupo").Value & "," & dsetTRB.Fields("cttCodSubGrupo").Value & "," & "'" & dsetTRB.Fields("cttCodContaEstrutMestra").Value & "'" & "," & "'" & dset.Fields("ccoCodContabilExportado").Value & "'" & "," & "'" & F.Fields("TipoFolha").Value & "'" & "," & "'" & F.Fields("TipoFolhaSecund").Value & "'" & "," & F.Fields("DataCompet").Value & "," & oLib.CR_fFormatData(F.Fields("DtInicVigencia").Value, HSIS.BDClasse) & "," & oLib.CR_fFormatData(F.Fields("DtFimVigencia").Value, HSIS.BDClasse) & "," & F.Fields("CaracFolha").Value & "," & F.Fields("grrCodigoRubrica").Value & "," & oLib.CR_fDesformatVlr(F.Fields("ValRef").Value) & "," & oLib.CR_fDesformatVlr(F.Fields("ValMon").Value) & "," & "'" & dset.Fields("ccoCaracFuncCodMaoObra").Value & "'" & ")" & ";"
11715:           iTotLinha = iTotLinha + 1

11720:           F.MoveNext()
            End While

11730:         If Trim(sSql) <> "" Then
11735:           If (HSIS.BDClasse = 1) Then
11740:             sSql = sTxtLinErr & sSql & sTxtFimErr
              End If
11750:           HSIS.BDConexao.Execute(sSql)
            End If

          End If

11765:       dsetTRB.MoveNext()
11770:       VB6Methods.DoEvents6()
        End While

' Skip target reached in three cases. Codes 21, 24, 25 and 26 are skipped when opContbl(2) is off
' or CT_TipoRateioProjeto is 0. Codes 19, 20, 22 and 23 are skipped when opContbl(2) is off, or
' when CT_TipoRateioProjeto is non-zero and opGeracao(3) is off; And binds tighter than Or there.
' Repeated code-25 or code-26 masters are also skipped. Skipped rows still advance i, so the bar
' reaches 100 after the last account row.
J4_Linha:
11785:     i = i + 1

11790:     iRet = CR_fSetProgresso("Geração do Espelho da Contabilização..." & "Empresa: " & sCodEmpresaProc, 1, "Processando...", "", CShort(i * x))

11795:     dset.MoveNext()
      End While

11805:   i = 0
11810:   CR_sResetProgresso()

      ' For custom CST0116, the detail table is filled but the method returns before the file is
      ' opened, so no CSV is produced and no close is needed.
      If (HSIS.CustomID = "CST0116") Then
        ' Leaves directly, without passing the close step below.
        Exit Sub
      End If

11815:   sNomArqErrCtb = HSIS.DiretorioTemp & "CONTABIL_TRAB_DETALHE_" & CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) & ".csv"

11820:   y = VB6FileMethods.FreeFile6(0)
11825:   VB6FileMethods.FileOpen6(y, sNomArqErrCtb, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

11830:   If (oModObj.CR_f77ExisteColunaTabela("LINHA_NEGOCIO_PROJETO", "*")) Then
11835:     bHavCCFolha = True
      End If
11845:   sSql = "SELECT CONTABIL_TRAB_DETALHE.*, fihNroMatrExterno, fihNomeExtenso, CES_CARGO.CodCargo, CES_CARGO.Denominacao"
11850:   If (bHavCCFolha) Then
        ' These two columns exist only in the joined LINHA_NEGOCIO_PROJETO, so they are selected
        ' under the same flag that adds that join; the read loop checks the same flag.
        sSql = sSql & ", CodLinha, CodProjeto"
      End If
11855:   sSql = sSql & " FROM "
11860:   sSql = sSql & "("
11865:   sSql = sSql & "("
11870:   sSql = sSql & "("
11875:   If (bHavCCFolha) Then
        ' Each join is nested in its own parentheses. This extra opening parenthesis pairs with
        ' the ") " closed after the optional LINHA_NEGOCIO_PROJETO join, keeping the nesting
        ' balanced whether or not that join is present.
        sSql = sSql & "("
      End If
11880:   sSql = sSql & "CONTABIL_TRAB_DETALHE INNER JOIN FICHAFINANC_HEADER ON CONTABIL_TRAB_DETALHE.CodEmpresa = FICHAFINANC_HEADER.fihCodEmpresa"
11885:   sSql = sSql & " AND CONTABIL_TRAB_DETALHE.CaracFolha = FICHAFINANC_HEADER.fihCaracFolha"
11890:   sSql = sSql & " AND CONTABIL_TRAB_DETALHE.DtInicVigencia = FICHAFINANC_HEADER.fihDtInicVigencia"
11895:   sSql = sSql & " AND CONTABIL_TRAB_DETALHE.DataCompet = FICHAFINANC_HEADER.fihDataCompet"
11900:   sSql = sSql & " AND CONTABIL_TRAB_DETALHE.TipoFolhaSecund = FICHAFINANC_HEADER.fihTipoFolhaSecund"
11905:   sSql = sSql & " AND CONTABIL_TRAB_DETALHE.TipoFolha = FICHAFINANC_HEADER.fihTipoFolha"
11910:   sSql = sSql & " AND CONTABIL_TRAB_DETALHE.CodPessoa = FICHAFINANC_HEADER.fihCodPessoa"
11915:   sSql = sSql & ") "
11920:   sSql = sSql & "INNER JOIN EMPRESA_DESCRITOR ON CONTABIL_TRAB_DETALHE.CodEmpresa = EMPRESA_DESCRITOR.dcrCodEmpresa"
11925:   sSql = sSql & ") "
11930:   If (bHavCCFolha) Then
11935:     sSql = sSql & "INNER JOIN LINHA_NEGOCIO_PROJETO ON EMPRESA_DESCRITOR.dcrCodEmpCCusto = LINHA_NEGOCIO_PROJETO.CodEmpLinha"
11940:     sSql = sSql & " AND EMPRESA_DESCRITOR.dcrCodEmpCCusto = LINHA_NEGOCIO_PROJETO.CodEmpCCusto"
11945:     sSql = sSql & " AND CONTABIL_TRAB_DETALHE.CodCentroCusto = LINHA_NEGOCIO_PROJETO.CodCentroCusto"
11950:     sSql = sSql & " AND EMPRESA_DESCRITOR.dcrCodEmpLotac = LINHA_NEGOCIO_PROJETO.CodEmpLotac"
11955:     sSql = sSql & " AND CONTABIL_TRAB_DETALHE.CodLotacao = LINHA_NEGOCIO_PROJETO.CodLotacao"
11960:     sSql = sSql & " AND CONTABIL_TRAB_DETALHE.CodEmpresa = LINHA_NEGOCIO_PROJETO.CodEmpProjeto"
11965:     sSql = sSql & ") "
      End If
11975:   sSql = sSql & "LEFT JOIN CES_CARGO ON FICHAFINANC_HEADER.fihCodCargo = CES_CARGO.CodCargo"
11980:   sSql = sSql & ") "
11985:   sSql = sSql & " WHERE "
11990:   sSql = sSql & "("
11995:   sSql = sSql & "CES_CARGO.CodEmpresa IS NULL"
12000:   sSql = sSql & " OR "
12005:   sSql = sSql & "EMPRESA_DESCRITOR.dcrCodEmpCargo = CES_CARGO.CodEmpresa"
12010:   sSql = sSql & ")"
12015:   sSql = sSql & " ORDER BY CONTABIL_TRAB_DETALHE.CodEmpresa ASC, CONTABIL_TRAB_DETALHE.NroFilial ASC, CONTABIL_TRAB_DETALHE.CodLotacao ASC, fihNomeExtenso ASC, fihCodPessoa ASC"
12020:   F = HSIS.BDConexao.Execute(sSql, , 0)

      ' The header is written only when the export query returns rows. For custom CST0004 the file
      ' holds data lines without a header.
      If F.EOF = False Then
        If (HSIS.CustomID <> "CST0004") Then
          ' Twenty column names for the twenty values in each data line. The two empty names
          ' between CentroCusto and Cargo sit over the Linha and Projeto values, so the columns
          ' stay aligned.
          sTxtErr = "Competencia;Empresa;Filial;Lotacao;Matricula;Nome;" &
                    "CentroCusto;" &
                    ";" &
                    ";" &
                    "Cargo;NomeCargo;" &
                    "TipoFolha;CaracFolha;InicVigencia;FimVigencia;" &
                    "Grupo;Subgrupo;Rubrica;" &
                    "Valor;ContaExportada"
          ' Writes the header as the first line of the file, before any data line.
          VB6FileMethods.FilePrintLine6(y, sTxtErr)
        End If
      End If

12025:   While F.EOF = False
12030:     sTxtErr = ""

        ' The flag is checked per line because the recordset has CodLinha and CodProjeto columns
        ' only when the query was built with the join.
        If (bHavCCFolha) Then
          ' Prefixing with "" turns a Null column from the inner join into an empty string before
          ' it is concatenated.
          sCodLinha = "" & F.Fields("CodLinha").Value
          sCodProjeto = "" & F.Fields("CodProjeto").Value
        Else
          ' Resets both values so a line never carries business line or project text from an
          ' earlier row.
          sCodLinha = ""
          sCodProjeto = ""
        End If

12035:     sTxtErr = VB6Methods.Format6(F.Fields("DataCompet").Value, "@@@@/@@", 0, 0) & ";"  'Competencia;
        ' The competence just written uses @ placeholders, so a six-digit value such as 202403
        ' appears as 2024/03. Company, branch and lotação follow in the sort order of the query.
        sTxtErr = sTxtErr & F.Fields("CodEmpresa").Value & ";"  'empresa
        sTxtErr = sTxtErr & F.Fields("NroFilial").Value & ";"  'Filial;
        sTxtErr = sTxtErr & F.Fields("CodLotacao").Value & ";"  'Lotacao;

        '-> matricula externa
        sTxtErr = sTxtErr & F.Fields("fihNroMatrExterno").Value & ";" 'Matricula

        ' Name comes from the payroll header; lines within a lotação are ordered by this name and
        ' then by person code.
        sTxtErr = sTxtErr & F.Fields("fihNomeExtenso").Value & ";"  'Nome
        sTxtErr = sTxtErr & F.Fields("CodCentroCusto").Value & ";"  'CentroCusto
        sTxtErr = sTxtErr & sCodLinha & ";"  'Linha
        sTxtErr = sTxtErr & sCodProjeto & ";"  'Projeto
        ' CES_CARGO is left-joined, so a person whose job code has no match still gets a line.
        ' Their job code and job name are then written from Null values.
        sTxtErr = sTxtErr & F.Fields("CodCargo").Value & ";" 'Cargo
        sTxtErr = sTxtErr & F.Fields("Denominacao").Value & ";" 'NomeCargo
        ' The secondary payroll type fills the column headed TipoFolha.
        sTxtErr = sTxtErr & F.Fields("TipoFolhaSecund").Value & ";"  'TipoFolha;
        sTxtErr = sTxtErr & F.Fields("CaracFolha").Value & ";"    'CaracFolha;
        ' Validity dates are written as day/month/year text, unlike the competence above.
        sTxtErr = sTxtErr & VB6Methods.Format6(F.Fields("DtInicVigencia").Value, "dd/mm/yyyy", 0, 0) & ";"  'InicVigencia;
        sTxtErr = sTxtErr & VB6Methods.Format6(F.Fields("DtFimVigencia").Value, "dd/mm/yyyy", 0, 0) & ";" 'FimVigencia;
        sTxtErr = sTxtErr & F.Fields("CodGrupo").Value & ";" 'Grupo;
        sTxtErr = sTxtErr & F.Fields("CodSubGrupo").Value & ";" 'Subgrupo;
        sTxtErr = sTxtErr & F.Fields("CodigoRubrica").Value & ";"  'Rubrica;
        ' The monetary value is written as stored in CONTABIL_TRAB_DETALHE, with no formatting.
        sTxtErr = sTxtErr & F.Fields("ValorMonetario").Value & ";" 'Valor;
        ' The last field has no trailing separator, giving twenty fields and nineteen semicolons
        ' per line, matching the header.
        sTxtErr = sTxtErr & F.Fields("CodContabilExportado").Value  'ContaExportada

12040:     VB6FileMethods.FilePrintLine6(y, sTxtErr)
12045:     i = i + 1
12050:     iRet = CR_fSetProgresso("Geração Arquivo do Espelho da Contabilização..." & "Empresa: " & sCodEmpresaProc, 1, "Processando...", "Arquivo: " & sNomArqErrCtb, CShort(Math.Min(i * x, 100)))
12055:     F.MoveNext()
      End While

12065:   VB6Methods.MsgBox6("Arquivo: " & sNomArqErrCtb & " criado com sucesso.", MsgBoxStyle.Information, "Atenção")

    End If

' Reached after the export, or from the error handler when the error is not resumed, so the CSV
' file is closed on both paths.
J6_Linha:
    '-> fecha arquivo do Espelho da Contabilizacao
12080: VB6FileMethods.FileClose6(y)
12085: Exit Sub

' The error dialog shows the error with Erl, the label of the failing numbered statement. A second
' dialog then shows the SQL text held in sSql at that moment.
ErrorHandler:
12095: iRet = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "sMontaContabilDetalhe - Linha: " & Erl, 0)
    ' sSql holds the last statement built or sent, which is the one to check when a query or batch
    ' insert fails.
    VB6Methods.MsgBox6("sql: " & sSql, MsgBoxStyle.Information, "Atenção")
12100: If iRet = 5 Then Resume Next
12105: Resume J6_Linha
    Resume
  End Sub

End Class
