' Computes the payroll cost split for the sheets ticked in grCot when cmdGeraRateio is clicked. It
' checks the selection, removes earlier RATEIO_LOTAC rows for each selected sheet, then reads
' every participating rubric of the matching FICHAFINANC records and hands each share to
' fGravaRateio. The same ordered query is walked twice. The first pass splits participation 1 by
' MOVIMENTO rows and participations 3 to 8 by per-person allocation arrays that the fBusca*
' lookups fill. The second pass splits participation 2 and the earnings, deductions and net totals
' in proportion to sums read back from RATEIO_LOTAC. Form-level state links the steps: the vt*
' sheet arrays, llCompetencia, lsDtCompet, dtInicio, dtFim, iMetodoRateio and the recordsets dset,
' dsetmov, dsetmvc and dsetmvl, which Sai_Geral closes once the passes end or stop.
Imports ADODB
Imports VBLibrary

Partial Friend Class f77RateioLotacao
	Inherits VB6Form

    'Event Usuário clicou em Gerar Acerto
    Private Sub cmdGeraRateio_Click() Handles cmdGeraRateio.Click
        ' nResulBsc receives every helper result. Because it is a Short, a test against True
        ' compares with -1, so "= True" and "= -1" below test the same value.
        Dim nResulBsc As Short
        Dim nLinha As Short
        Dim vnQtdLin As Integer, vnLinGrid As Short
        Dim vnLinTab As Integer
        Dim vnQtd As Short
        Dim vnQtdReg As Integer
        ' Percentage of the progress bar that one record advances, set once both passes know the
        ' record count.
        Dim vnQtdLinhas As Single
        Dim vnAcha As Short
        Dim vsCodFolha As String = ""
        Dim nMes As Short, nAno As Short, nUltDiaMes As Short
        ' These totals are reused with different meanings. In participation 1 they hold MOVIMENTO
        ' sums. In participations 3 to 8 they hold the rubric's amount and reference. In the
        ' second pass nTotPagoAux is the running amount already given out.
        Dim nTotPagoAux As Double, nTotPagoReferAux As Double
        ' nMesCompet holds either a share ratio or a split reference amount, and nValRefer either
        ' a split amount or a ratio, depending on the branch.
        Dim nMesCompet As Double, nValRefer As Double
        Dim nCont As Short
        Dim nContAux As Short
        Dim nContRef As Short
        Dim nContRefAux As Short
        ' Each participation branch keeps its own last-person marker (this one and the H13, HT,
        ' HFN, HFV and HFP ones below). A lookup made for one branch therefore never stands in for
        ' another branch of the same person.
        Dim nCodPessoaAnt As Integer
        Dim nAuxResbcCarac As Short, nResbcCarac As Short, nResbcRubrLiq As Short
        Dim nCodPessoaAntH13 As Integer
        Dim nCodPessoaAntHT As Integer
        Dim nCodPessoaAntHFN As Integer
        Dim nCodPessoaAntHFV As Integer
        Dim nCodPessoaAntHFP As Integer
        Dim nTotProv As Double
        Dim nTotDesc As Double
        Dim P_TipoFolhaAux As Short
        Dim nTotParcRubrAux As Double
        Dim nTotParcLotAux As Double
        Dim nTotParcLot As Double
        Dim nTotParcRubr As Double
        Dim nTotBase As Double
        Dim nCont1 As Short
        Dim sFolha As String = ""
        Dim sFolhaDesc As String = ""
        Dim vsMensagem As String = ""
        Dim s As String = ""
        Dim dtInicioPesq As Date
        Dim dtFimPesq As Date
        ' Count of selected sheets per sheet type, indexed by the type returned from
        ' CR_fGetTipoFolha. A type outside 0 to 10 raises an index error that is handled by
        ' TrataErro.
        Dim iQtdLotac(10) As Short
        ' Declared as Object so that CR_f77BuscaPAqsProgFer and CR_f77BuscaPAqsSelResc can fill
        ' them as output arguments. They are then copied into Date variables.
        Dim vsDataVigenciaIni As Object
        Dim vsDataVigenciaFim As Object
        ' From here on any runtime error jumps to TrataErro, which can retry the statement, skip
        ' it, or end through Sai_Geral.
        On Error GoTo TrataErro

        ' Resets each per-type counter, 0 to 10, before the tally of ticked rows.
        For nLinha = 0 To 10
            iQtdLotac(nLinha) = 0
        Next nLinha

        'Conta qtos códigos de folha foram selecionados
        vnQtdLin = grCot.Rows - 1
        ' Row 0 of grCot is the header, so the scan runs over rows 1 to Rows - 1 and vnLinGrid
        ' counts the ticked ones.
        vnLinGrid = 0
        For vnQtd = 1 To vnQtdLin
            grCot.Row = vnQtd
            grCot.Col = 2
            ' A row counts as selected when its column-2 picture is the same object as picOk's
            ' picture.
            If grCot.CellPicture Is picOk.Picture Then
                vnLinGrid = vnLinGrid + 1
                grCot.Col = 0
                'Obtem codigo e data de competencia da folha.
                vnAcha = InStr(grCot.Text, ".")
                ' The sheet code is the text before the first dot followed by its last two
                ' characters: "12.34" gives "12" & "34" = "1234". A text without a dot gives
                ' vnAcha 0, and Left with -1 raises an error.
                vsCodFolha = Strings.Left(grCot.Text, vnAcha - 1) & Strings.Right(grCot.Text, 2)
                P_TipoFolhaAux = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, vsCodFolha)
                ' Tallies the sheet under its type so the combination rules after the loop can be
                ' checked.
                iQtdLotac(P_TipoFolhaAux) = iQtdLotac(P_TipoFolhaAux) + 1
                'verificando se a folha está assinalada no cadastro de folhas
                If oModObj.CR_f77GetFolhaProcesso(5, "000", vsCodFolha) = 2 Then
                    ' A result of 2 means the sheet is not flagged to take part in the split, and
                    ' the user may stop here. No stored rows have been deleted yet at this point.
                    grCot.Col = 0
                    ' Column 0 holds the sheet as shown to the user and column 1 its description;
                    ' both go into the question text.
                    sFolha = grCot.Text
                    grCot.Col = 1
                    sFolhaDesc = grCot.Text
                    vsMensagem = "A folha " & sFolha & " - " & sFolhaDesc & " NÃO está assinalada no Cadastro de Folhas"
                    'O cálcuo do rateio verifica as folhas selecionadas no processo de cálculo, dessa "assinatura"
                    vsMensagem = vsMensagem & " como integrando a geração do Rateio! Prossegue assim mesmo?"
                    ' Any answer other than Yes ends the click before audit, deletion or
                    ' calculation, so nothing has been changed.
                    If VB6Methods.MsgBox6(vsMensagem, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Aviso") <> MsgBoxResult.Yes Then Exit Sub
                End If
            End If
        Next vnQtd
        ' A single selected sheet is accepted whatever its type. Mixed selections are checked only
        ' when two or more sheets are ticked.
        If vnLinGrid > 1 Then
            If iQtdLotac(2) <> 0 Or iQtdLotac(3) <> 0 Or iQtdLotac(5) <> 0 Or iQtdLotac(6) <> 0 Then
                nResulBsc = oErr.CR_Msg(272, vbCritical, "Crítica")
                Exit Sub
            ElseIf iQtdLotac(1) > 1 Or iQtdLotac(4) > 1 Then
                nResulBsc = oErr.CR_Msg(272, vbCritical, "Crítica")
                Exit Sub
            End If
        End If
        ' With nothing ticked there is nothing to split, and message 267 ends the click.
        If vnLinGrid = 0 Then
            nResulBsc = oErr.CR_Msg(267, vbCritical, "Crítica")
            Exit Sub
        End If
        ' The audit entry is recorded before any stored row is deleted, so it appears even if the
        ' run later stops at the zero-record check.
        oAudit.CR_Registra("Cálc. Rateio(Movimento Variável)")
        ' The sheet arrays are sized to the ticked count and filled from index 1, leaving slot 0
        ' unused. The second grid scan must use the same tick test, or the counts would not match
        ' the array bounds.
        ReDim vtCodFolha(vnLinGrid)
        ReDim vtDtInicVigencia(vnLinGrid)
        ReDim vtDtFimVigencia(vnLinGrid)
        ReDim vtTpFol(vnLinGrid)
        ReDim vtCaracFolha(vnLinGrid)
        'Pega codigos de folhas selecionados e seus detalhes e joga nas variaveis
        vnLinGrid = 0
        ' Second walk over the same rows. This time each ticked sheet's details are stored and its
        ' old split rows are deleted.
        For nLinha = 1 To vnQtdLin
            grCot.Row = nLinha
            grCot.Col = 2
            If grCot.CellPicture Is picOk.Picture Then
                vnLinGrid = vnLinGrid + 1
                grCot.Col = 0
                'Obtem codigo e data de competencia da folha.
                vnAcha = InStr(grCot.Text, ".")
                ' Same code rule as the first scan, so vtCodFolha matches the codes already
                ' checked there.
                vtCodFolha(vnLinGrid) = Strings.Left(grCot.Text, vnAcha - 1) & Strings.Right(grCot.Text, 2)
                'Carrega data de inicio e fim
                grCot.Col = 3
                ' The validity dates are kept as grid text and only turned into SQL literals by
                ' CR_FormatData when a query is built.
                vtDtInicVigencia(vnLinGrid) = grCot.Text
                grCot.Col = 4
                vtDtFimVigencia(vnLinGrid) = grCot.Text
                'carrega tipo de folha e caracteristica da folha
                grCot.Col = 5
                ' The type is fetched again, with the code trimmed, and kept per sheet because the
                ' DELETE and the main query both branch on type 2.
                P_TipoFolhaAux = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(vnLinGrid)))
                vtTpFol(vnLinGrid) = P_TipoFolhaAux
                ' The column-5 text is turned into the numeric characteristic with the help of the
                ' sheet type. That number is used as is in every SQL filter.
                vtCaracFolha(vnLinGrid) = CR_fCaracFolhaNum(grCot.Text, P_TipoFolhaAux)
                'Deleta todas as informações que existam na tabela RATEIO_LOTAC para a competencia selecionada e folha selecionada
                Sql = "DELETE FROM RATEIO_LOTAC WHERE rtlCodEmpresa = '" & HSIS.CodEmpresa & "'"
                ' The DELETE is narrowed to this company and this secondary sheet code, then to
                ' its period and characteristic below.
                Sql = Sql & " AND rtlTipoFolhaSecund = '" & vtCodFolha(vnLinGrid) & "'"
                ' Type 2 sheets are matched by competence (llCompetencia). Every other type is
                ' matched by its validity start date.
                If vtTpFol(vnLinGrid) = 2 Then
                    Sql = Sql & " AND rtlDataCompet = " & llCompetencia
                Else
                    Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(vnLinGrid), HSIS.BDClasse)
                End If
                Sql = Sql & " AND rtlCaracFolha = " & vtCaracFolha(vnLinGrid)
                ' Each DELETE runs at once on the connection, one sheet at a time. No transaction
                ' is opened here, so rows deleted stay deleted even if a later step ends the run.
                HSIS.BDConexao.Execute(Sql)
            Else
                grCot.Col = 0
                'Obtem codigo e data de competencia da folha.

                If grCot.Text <> "" Then
                    ' For an unticked row with text, the sheet code is built with the same dot
                    ' rule and checked with CR_f77GetFolhaProcesso, this time for result 1.
                    vnAcha = InStr(grCot.Text, ".")
                    sFolha = Strings.Left(grCot.Text, vnAcha - 1) & Strings.Right(grCot.Text, 2)
                    If oModObj.CR_f77GetFolhaProcesso(5, "000", sFolha) = 1 Then
                        grCot.Col = 0
                        sFolha = grCot.Text
                        grCot.Col = 1
                        sFolhaDesc = grCot.Text
                        vsMensagem = "A folha " & sFolha & " - " & sFolhaDesc & " está assinalada no Cadastro de Folhas"
                        'O cálcuo do rateio verifica as folhas selecionadas no processo de cálculo, dessa "assinatura"
                        vsMensagem = vsMensagem & " como integrando a geração do Rateio! Prossegue assim mesmo?"
                    End If
                End If
            End If
        Next nLinha
        ' The hourglass stays until Sai_Geral, or until the zero-record exit, restores the default
        ' pointer.
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        'Deteminando a competencia pra pesquisa
        nAno = Strings.Left(lsDtCompet, 4)
        ' lsDtCompet carries the year in its first four characters and the month in its last two.
        nMes = Strings.Right(lsDtCompet, 2)
        ' dtInicio is the first day of the competence month, built as a dd/mm/yyyy text with the
        ' month padded to two digits.
        dtInicio = VB6Methods.Format6("01/" & VB6Methods.Format6(nMes, "0#", 0, 0) & "/" & nAno, "dd/mm/yyyy", 0, 0)
        nUltDiaMes = oLib.CR_fUltimoDiaMes(nMes, nAno)
        ' dtFim is the month's last day from CR_fUltimoDiaMes. Both bounds feed the lookups for
        ' participation 3 and the termination checks.
        dtFim = VB6Methods.Format6(nUltDiaMes & "/" & VB6Methods.Format6(nMes, "0#", 0, 0) & "/" & nAno, "dd/mm/yyyy", 0, 0)

        ' Resets the month and HT allocation arrays to a single empty slot, so their upper bound
        ' is 0 until a lookup fills them for a person.
        ReDim vtCodLotGps(0)
        ReDim vtDias(0)
        ReDim vtPerc(0)
        ReDim vtCodLotGpsHT(0)
        ReDim vtDiasHT(0)
        ReDim vtPercHT(0)

        Dim nCodRubrTotProv As Short
        Dim nCodRubrTotDesc As Short
        Dim nCodRubrLiq As Short
        ' Codes of the rubrics for total earnings, total deductions and net pay. The first pass
        ' skips them and the second pass computes them per allocation.
        nCodRubrTotProv = oModObj.CR_fGetRubVincGeral(P_EmpRubrica, "TotProv")
        nCodRubrTotDesc = oModObj.CR_fGetRubVincGeral(P_EmpRubrica, "TotDesc")
        nCodRubrLiq = oModObj.CR_fGetRubVincGeral(P_EmpRubrica, "Liquido")

        'Começo da composição do sql.
        Sql = "FROM FICHAFINANC_HEADER, FICHAFINANC_DETALHE, RUBRICA, PESSOA_FIS_FUNC, PESSOA_FUNC"
        ' Joins header, detail, rubric and both person tables on the full sheet key: person,
        ' competence, sheet, secondary sheet, validity start and characteristic.
        Sql = Sql & " WHERE fihCodEmpresa='" & HSIS.CodEmpresa & "'"
        Sql = Sql & " AND fihCodPessoa = finCodPessoa"
        Sql = Sql & " AND fihDataCompet = finDataCompet"
        Sql = Sql & " AND fihTipoFolha = finTipoFolha"
        Sql = Sql & " AND fihTipoFolhaSecund = finTipoFolhaSecund"
        Sql = Sql & " AND fihDtInicVigencia = finDtInicVigencia"
        Sql = Sql & " AND fihCaracFolha = finCaracFolha"
        Sql = Sql & " AND finCodigoRubrica = rubCodigoRubrica"
        Sql = Sql & " AND fihCodPessoa = pffCodPessoa"
        Sql = Sql & " AND fihCodPessoa = pfuCodPessoa"
        ' Only rubrics whose participation code is not zero take part. The code chooses the branch
        ' in each pass.
        Sql = Sql & " AND rubParticipaRateio <> 0"
        Sql = Sql & " AND fihDataCompet = " & llCompetencia
        ' Adds one parenthesised condition per selected sheet, joined by OR inside an outer
        ' parenthesis opened by the first sheet. A type 2 sheet matches by code and characteristic
        ' only, while other types also need the exact validity start and end.
        For vnQtdLin = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
            If vnQtdLin = 1 Then
                If vtTpFol(vnQtdLin) <> 2 Then
                    ' Example with two sheets: " AND ((fihTipoFolhaSecund = 'A' ... ) OR
                    ' (fihTipoFolhaSecund = 'B' ... ))". The outer parenthesis is closed after the
                    ' loop.
                    Sql = Sql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(vnQtdLin) & "'"
                    Sql = Sql & " AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(vnQtdLin), HSIS.BDClasse)
                    Sql = Sql & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(vnQtdLin), HSIS.BDClasse)
                    Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(vnQtdLin) & ")"
                Else
                    Sql = Sql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(vnQtdLin) & "'"
                    Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(vnQtdLin) & ")"
                End If
            Else
                If vtTpFol(vnQtdLin) <> 2 Then
                    Sql = Sql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(vnQtdLin) & "'"
                    Sql = Sql & " AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(vnQtdLin), HSIS.BDClasse)
                    Sql = Sql & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(vnQtdLin), HSIS.BDClasse)
                    Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(vnQtdLin) & ")"
                Else
                    Sql = Sql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(vnQtdLin) & "'"
                    Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(vnQtdLin) & ")"
                End If
            End If
        Next vnQtdLin
        ' Closes the outer parenthesis opened by the first sheet. At least one sheet is always
        ' selected here, because an empty selection has already exited.
        If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
            Sql = Sql & ")"
        End If

        'Faz um Select terefereciado a essas condições para obtar quantos registros existem
        s = "SELECT Count(*)  AS C " & Sql
        dset = HSIS.BDConexao.Execute(s, , 0)
        ' The field is read back as "c" although the alias is C; lookup by field name in ADO
        ' ignores case.
        vnQtdReg = dset.Fields("c").value
        ' With no matching rows, message 16 ends the click. The deletions made above have already
        ' been executed at this point.
        If vnQtdReg = 0 Then
            nResulBsc = oErr.CR_Msg(16, vbCritical, "Crítica")
            VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If
        ' Example: 400 records give 0.25 per record, so each pass reaches 100 on its last record.
        vnQtdLinhas = CSng(100 / vnQtdReg)
        vnLinTab = 0
        'Executa a query
        s = "SELECT FICHAFINANC_HEADER.*, FICHAFINANC_DETALHE.*,"
        s = s & " rubParticipaRateio, rubRateioRubrBase, pffDtRescisao,pfuDtInicioContrato "
        s = s & Sql
        ' Sorting by person first lets each branch reuse its allocation lookup while the person
        ' does not change. The priority order decides which stored rows the second pass finds when
        ' it sums RATEIO_LOTAC.
        s = s & " ORDER BY finCodPessoa, rubPrioridade, rubParticipaRateio, rubCodigoRubrica ASC"
        dset.Close()
        ' The text in s is kept unchanged because the second pass executes it again.
        dset = HSIS.BDConexao.Execute(s, , 0)
        ' Mode 2 starts the progress display; the loops below then report with mode 1 and a
        ' percentage.
        nResulBsc = CR_fSetProgresso("Cálculo do Rateio...", 2, "Inicializando... ", "", 0)

        ' Last-person and last-key markers for the lookup caches. They start empty so that the
        ' first record always triggers a lookup.
        nCodPessoaAnt = 0
        Dim nCodBaseAnt As Short
        Dim sChaveFolhaAnt As String = ""
        Dim sChaveFolha As String
        ' First pass: one iteration per detail row. Every path ends at Proxima, which advances
        ' dset, or at Sai_Geral, which ends the run.
        While Not dset.EOF
            ' The three total rubrics fall through empty branches and write nothing here; they are
            ' handled in the second pass.
            If dset.Fields("finCodigoRubrica").value = nCodRubrTotProv Then
            ElseIf dset.Fields("finCodigoRubrica").value = nCodRubrTotDesc Then
            ElseIf dset.Fields("finCodigoRubrica").value = nCodRubrLiq Then
            ElseIf dset.Fields("rubParticipaRateio").value = 1 Then

                ' Participation 1 is split by the MOVIMENTO rows of the same person, competence,
                ' secondary sheet, validity start and rubric. Each such row names a lotação and
                ' carries either a value or a reference.
                Sql = "SELECT * FROM MOVIMENTO WHERE movCodPessoa =" & dset.Fields("finCodPessoa").value
                Sql = Sql & " AND movDataCompetencia = " & dset.Fields("finDataCompet").value
                Sql = Sql & " AND movTipoFolhaSecund = '" & dset.Fields("finTipoFolhaSecund").value & "'"
                Sql = Sql & " AND movDtInicVigencial = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").value, HSIS.BDClasse)
                Sql = Sql & " AND movCodRubrica = " & dset.Fields("finCodigoRubrica").value
                ' dsetmov is form-level and may still be open from the previous record, so it is
                ' closed before being reused.
                If Not dsetmov Is Nothing AndAlso dsetmov.State = ObjectStateEnum.adStateOpen Then dsetmov.Close()
                dsetmov = HSIS.BDConexao.Execute(Sql, , 0)
                ' Counters for the two kinds of MOVIMENTO rows: nCont and nTotPagoReferAux for
                ' reference-only rows, nContRef and nTotPagoAux for rows with a value.
                nCont = 0
                nContRef = 0
                nTotPagoAux = 0
                nTotPagoReferAux = 0
                ' Without MOVIMENTO rows the whole amount and reference go to the header's lotação
                ' under method 1, or to fihCodGRPS under any other method.
                If dsetmov.EOF Then
                    If iMetodoRateio = 1 Then
                        nResulBsc = fGravaRateio(dset.Fields("fihCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    Else
                        ' Se o método for de centro de custo
                        nResulBsc = fGravaRateio(dset.Fields("fihCodGRPS").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    End If
                    ' A True result ends the whole run through Sai_Geral; any other result moves
                    ' on to the next detail row.
                    If nResulBsc = True Then
                        GoTo Sai_Geral
                    Else
                        GoTo Proxima
                    End If
                End If

                ' First scan of the movements: sums explicit values and reference quantities
                ' separately and counts the rows of each kind.
                While Not dsetmov.EOF

                    ' A row with a nonzero movValor is a value row. A zero value marks a row to be
                    ' split by its movReferencia.
                    If oLib.CR_fFormataValor(dsetmov.Fields("movValor").value) <> 0 Then
                        nContRef = nContRef + 1
                        'soma total valor referencia
                        nTotPagoAux = nTotPagoAux + oLib.CR_fFormataValor(dsetmov.Fields("movValor").value)
                    Else
                        nCont = nCont + 1
                        'soma total porcentagem da competencia
                        nTotPagoReferAux = nTotPagoReferAux + oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").value)
                    End If

                    dsetmov.MoveNext()
                    VB6Methods.DoEvents6()

                End While

                'calculando o valor final da folha
                nContAux = 0
                nContRefAux = 0
                nTotParcRubrAux = 0
                nTotParcLotAux = 0

                ' With reference rows, the explicit values are kept and only the rest of the
                ' amount is shared by reference. Example: amount 1000, one value row of 300 and
                ' reference rows of 2 and 3 give nTotParcLot 300 and nTotParcRubr 700.
                If nTotPagoReferAux <> 0 Then
                    nTotParcRubr = CDbl(oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value)) - nTotPagoAux
                    nTotParcLot = nTotPagoAux

                Else
                    ' Without reference rows, the whole amount is shared in proportion to the
                    ' values. Example: amount 1000 with values 300 and 200 gives 600 and then the
                    ' remaining 400.
                    nTotParcRubr = 0
                    nTotParcLot = CDbl(oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))

                End If
                ' The same query is executed again to restart the movement scan from the top, now
                ' writing one split per row.
                If Not dsetmov Is Nothing AndAlso dsetmov.State = ObjectStateEnum.adStateOpen Then dsetmov.Close()
                dsetmov = HSIS.BDConexao.Execute(Sql, , 0)
                ' Second scan: each row receives its share, and the last row of each kind receives
                ' what is left, so the shares add up to the amount being split.
                While Not dsetmov.EOF
                    If oLib.CR_fFormataValor(dsetmov.Fields("movValor").value) = 0 Then
                        nContAux = nContAux + 1

                        'final do total porcentagem da competencia
                        If nContAux = nCont Then
                            nValRefer = VB6Methods.Format6(nTotParcRubr - nTotParcRubrAux, "#,##0.00", 0, 0)
                            nResulBsc = fGravaRateio(dsetmov.Fields("movCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").value), nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            Else
                                GoTo Proxima_movimento
                            End If
                        End If

                        If nTotPagoReferAux <> 0 Then
                            ' The ratio is formatted to ten decimals and converted back to a
                            ' number. It is left at 0 if no reference total exists.
                            nMesCompet = VB6Methods.Format6(oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").value) / nTotPagoReferAux, "#,##0.0000000000", 0, 0)
                        Else
                            nMesCompet = 0
                        End If
                        ' The share is truncated, not rounded, to cents. Any cents lost this way
                        ' end up in the remainder given to the last row.
                        nValRefer = oLib.CR_fTrunca(nTotParcRubr * nMesCompet, 2)
                        nValRefer = oLib.CR_fTrunca(nValRefer, 2)
                        ' Running total of reference shares already written, subtracted when the
                        ' last reference row is reached.
                        nTotParcRubrAux = nTotParcRubrAux + nValRefer
                        nResulBsc = fGravaRateio(dsetmov.Fields("movCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").value), nValRefer)
                        If nResulBsc = True Then
                            GoTo Sai_Geral
                        Else
                            GoTo Proxima_movimento
                        End If
                    Else
                        nContRefAux = nContRefAux + 1
                        'final do total valor referencia
                        If nContRefAux = nContRef Then
                            nValRefer = VB6Methods.Format6(nTotParcLot - nTotParcLotAux, "#,##0.00", 0, 0)
                            nResulBsc = fGravaRateio(dsetmov.Fields("movCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").value), nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            Else
                                GoTo Proxima_movimento
                            End If
                        End If

                        ' Value rows are weighted by their own value over the sum of explicit
                        ' values, e.g. 300 / 500 = 0.6 of 1000 = 600.
                        If nTotPagoAux <> 0 Then
                            nMesCompet = VB6Methods.Format6(oLib.CR_fFormataValor(dsetmov.Fields("movValor").value) / nTotPagoAux, "#,##0.0000000000", 0, 0)
                        Else
                            nMesCompet = 0
                        End If
                        nValRefer = oLib.CR_fTrunca(nTotParcLot * nMesCompet, 2)
                        nValRefer = oLib.CR_fTrunca(nValRefer, 2)
                        ' Running total of value shares, used for the remainder given to the last
                        ' value row.
                        nTotParcLotAux = nTotParcLotAux + nValRefer
                        nResulBsc = fGravaRateio(dsetmov.Fields("movCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dsetmov.Fields("movReferencia").value), nValRefer)
                        If nResulBsc = True Then
                            GoTo Sai_Geral
                        End If
                    End If

' Both kinds of row continue here to the next movement; a True result from fGravaRateio has
' already left through Sai_Geral.
Proxima_movimento:
                    dsetmov.MoveNext()
                    VB6Methods.DoEvents6()
                End While

            ElseIf dset.Fields("rubParticipaRateio").value = 3 Then

                ' Participation 3: the monthly allocation is looked up only when the person
                ' changes. Later rubrics of the same person reuse vtCodLotGps and vtPerc as they
                ' stand.
                If dset.Fields("fihCodPessoa").value <> nCodPessoaAnt Then
                    nCodPessoaAnt = dset.Fields("fihCodPessoa").value

                    ' The lookup period ends at dtFim, or at the termination date when that date
                    ' falls inside the competence month.
                    dtFimAux = dtFim
                    If Not IsDBNull(dset.Fields("pffDtRescisao").value) Then
                        ' The dates are compared as yyyy/mm/dd texts, which sort in the same order
                        ' as the dates themselves.
                        If VB6Methods.Format6(dset.Fields("pffDtRescisao").value, "yyyy/mm/dd", 0, 0) <= VB6Methods.Format6(dtFim, "yyyy/mm/dd", 0, 0) And VB6Methods.Format6(dset.Fields("pffDtRescisao").value, "yyyy/mm/dd", 0, 0) >= VB6Methods.Format6(dtInicio, "yyyy/mm/dd", 0, 0) Then

                            dtFimAux = dset.Fields("pffDtRescisao").value
                        End If
                    End If
                    ' Method 1 splits by lotação; any other value of iMetodoRateio splits by
                    ' cost-centre code.
                    If iMetodoRateio = 1 Then
                        nResulBsc = fBuscaCodLotCompet(nCodPessoaAnt, dtInicio, dtFimAux)

                        'verifica se existe ao menos uma lotação
                        'Caso não exista alguma lotação para o funcionário, sai da rotina grava log e vai para o proximo funcionário
                        If nResulBsc = False Then
                            ' A False lookup result jumps to Sai_Geral and so ends the whole
                            ' calculation, not only this person.
                            GoTo Sai_Geral
                        End If

                    Else
                        ' Same period as the lotação lookup, but for cost-centre codes.
                        nResulBsc = fBuscaCodGPSCompet(nCodPessoaAnt, dtInicio, dtFimAux)

                        'verifica se existe ao menos um centro de custo
                        'Caso não exista algum centro de custo a ser utilizado, sai da rotina grava log e vai para o proximo funcionário
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    End If
                End If
                'Prosige cálculo do rateio.
Proxima_folha_Comp:

                'calculando o valor referência da folha
                nContRef = 0
                ' Clears the movement counters. The split below uses the detail row's own amount
                ' and reference instead.
                nCont = 0
                nTotPagoAux = 0
                nTotPagoReferAux = 0
                ' An upper bound of 1 means a single allocation for the person, and the whole
                ' amount goes to the header's lotação or GRPS code. An upper bound of 0 makes the
                ' loop below write nothing.
                If VB6ArrayMethods.UBound6(vtCodLotGps, 1) = 1 Then
                    If iMetodoRateio = 1 Then
                        ' Se o metodo é de Lotacao
                        nResulBsc = fGravaRateio(dset.Fields("fihCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    Else
                        ' Se o método for de centro de custo
                        nResulBsc = fGravaRateio(dset.Fields("fihCodGRPS").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    End If
                    ' -1 is the Short value of True, so this test matches the "= True" tests in
                    ' the other branches.
                    If nResulBsc = -1 Then
                        GoTo Sai_Geral
                    Else
                        GoTo Proxima
                    End If
                Else

                    ' Splits both the amount and the reference by vtPerc, which is used directly
                    ' as a multiplier. Every allocation but the last gets its truncated share, and
                    ' the last gets the remainder.
                    nTotParcRubrAux = 0
                    nTotParcLotAux = 0
                    nTotPagoAux = oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value)
                    nTotPagoReferAux = oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value)
                    ' Example: amount 250.00, reference 20, shares 0.6 and 0.4. The first
                    ' allocation gets 150.00 and 12.00, the last gets 250 - 150 = 100.00 and 20 -
                    ' 12 = 8.00.
                    For nCont1 = 1 To VB6ArrayMethods.UBound6(vtCodLotGps, 1)
                        If nCont1 = VB6ArrayMethods.UBound6(vtCodLotGps, 1) Then
                            ' The remainder is taken for the last allocation, so the written
                            ' amounts add up exactly to the rubric's amount.
                            nValRefer = VB6Methods.Format6(nTotPagoAux - nTotParcLotAux, "##0.00", 0, 0)
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux - nTotParcRubrAux, "##0.00", 0, 0)
                            nResulBsc = fGravaRateio(vtCodLotGps(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        Else

                            ' The product is formatted to two decimals and then truncated. With a
                            ' share of 1/3, 100.00 gives 33.33 twice and 33.34 for the last
                            ' allocation.
                            nValRefer = VB6Methods.Format6(nTotPagoAux * vtPerc(nCont1), "##0.00", 0, 0)
                            nValRefer = oLib.CR_fTrunca(nValRefer, 2)
                            nTotParcLotAux = nTotParcLotAux + nValRefer
                            ' The reference is split the same way and accumulated in
                            ' nTotParcRubrAux, which here holds reference totals rather than
                            ' rubric amounts.
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux * vtPerc(nCont1), "##0.00", 0, 0)
                            nMesCompet = oLib.CR_fTrunca(nMesCompet, 2)
                            nTotParcRubrAux = nTotParcRubrAux + nMesCompet
                            nResulBsc = fGravaRateio(vtCodLotGps(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        End If
                    Next nCont1
                End If

                ' Se a rubrica é rseponsável por uma rateio para HE
            ElseIf dset.Fields("rubParticipaRateio").value = 4 Then
                ' Participation 4 uses its own person marker and its own arrays (vtCodLotGpsHT,
                ' vtPercHT). Its lookup covers the period from contract start, not just the month.
                If dset.Fields("fihCodPessoa").value <> nCodPessoaAntHT Then
                    nCodPessoaAntHT = dset.Fields("fihCodPessoa").value
                    dtFimAux = dtFim
                    If Not IsDBNull(dset.Fields("pffDtRescisao").value) Then
                        If VB6Methods.Format6(dset.Fields("pffDtRescisao").value, "yyyy/mm/dd", 0, 0) <= VB6Methods.Format6(dtFim, "yyyy/mm/dd", 0, 0) And VB6Methods.Format6(dset.Fields("pffDtRescisao").value, "yyyy/mm/dd", 0, 0) >= VB6Methods.Format6(dtInicio, "yyyy/mm/dd", 0, 0) Then

                            dtFimAux = dset.Fields("pffDtRescisao").value
                        End If
                    End If
                    If iMetodoRateio = 1 Then
                        ' The period runs from pfuDtInicioContrato to dtFimAux, which is the month
                        ' end or the termination date if it falls in the month.
                        nResulBsc = fBuscaCodLotTotal(nCodPessoaAntHT, dset.Fields("pfuDtInicioContrato").value, dtFimAux)
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    Else
                        nResulBsc = fBuscaCodGPSTotal(nCodPessoaAntHT, dset.Fields("pfuDtInicioContrato").value, dtFimAux)
                        'verifica se existe ao menos uma Centro de Custo
                        'Caso não exista alguma lotação para o funcionário, sai da rotina grava log e vai para o proximo funcionário
                        If nResulBsc = False Then
                            GoTo Sai_Geral

                        End If
                    End If
                End If
Proxima_folha_HT:

                'calculando o valor referência da folha
                nContRef = 0
                nCont = 0
                nTotPagoAux = 0
                nTotPagoReferAux = 0
                ' Same single-allocation and remainder rules as participation 3, applied to the HT
                ' arrays.
                If VB6ArrayMethods.UBound6(vtCodLotGpsHT, 1) = 1 Then
                    If iMetodoRateio = 1 Then
                        ' Se o metodo é de Lotacao
                        nResulBsc = fGravaRateio(dset.Fields("fihCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    Else
                        ' Se o metodo é de Centro de custo
                        nResulBsc = fGravaRateio(dset.Fields("fihCodGRPS").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    End If
                    If nResulBsc = True Then
                        GoTo Sai_Geral
                    Else
                        GoTo Proxima
                    End If
                Else

                    ' Amount and reference are split by vtPercHT, with the last allocation taking
                    ' both remainders.
                    nTotParcRubrAux = 0
                    nTotParcLotAux = 0
                    nTotPagoAux = oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value)
                    nTotPagoReferAux = oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value)
                    For nCont1 = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHT, 1)
                        If nCont1 = VB6ArrayMethods.UBound6(vtCodLotGpsHT, 1) Then
                            nValRefer = VB6Methods.Format6(nTotPagoAux - nTotParcLotAux, "##0.00", 0, 0)
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux - nTotParcRubrAux, "##0.00", 0, 0)
                            nResulBsc = fGravaRateio(vtCodLotGpsHT(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        Else

                            nValRefer = VB6Methods.Format6(nTotPagoAux * vtPercHT(nCont1), "##0.00", 0, 0)
                            nValRefer = oLib.CR_fTrunca(nValRefer, 2)
                            nTotParcLotAux = nTotParcLotAux + nValRefer
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux * vtPercHT(nCont1), "##0.00", 0, 0)
                            nMesCompet = oLib.CR_fTrunca(nMesCompet, 2)
                            nTotParcRubrAux = nTotParcRubrAux + nMesCompet
                            nResulBsc = fGravaRateio(vtCodLotGpsHT(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        End If
                    Next nCont1

                End If


            ElseIf dset.Fields("rubParticipaRateio").value = 5 Then 'é décimo terceiro salário

                ' Participation 5 looks up a yearly allocation per person into the H13 arrays.
                If dset.Fields("fihCodPessoa").value <> nCodPessoaAntH13 Then
                    nCodPessoaAntH13 = dset.Fields("fihCodPessoa").value
                    ' Especifico o 13º pois o intervalo de pesquisa deve ser do início do ano à dtFim
                    nAno = Strings.Left(lsDtCompet, 4)
                    nMes = Strings.Right(lsDtCompet, 2)
                    ' The window starts as the whole competence year, from 1 January to the last
                    ' day of December.
                    dtInicioPesq = VB6Methods.Format6("01/01/" & nAno, "dd/mm/yyyy", 0, 0)
                    nUltDiaMes = oLib.CR_fUltimoDiaMes(12, nAno)
                    dtFimPesq = VB6Methods.Format6(nUltDiaMes & "/12/" & nAno, "dd/mm/yyyy", 0, 0)
                    ' A contract starting later in the year moves the window start to the contract
                    ' start.
                    If VB6Methods.Format6(dset.Fields("pfuDtInicioContrato").value, "yyyy/mm/dd", 0, 0) > VB6Methods.Format6(dtInicioPesq, "yyyy/mm/dd", 0, 0) Then
                        dtInicioPesq = dset.Fields("pfuDtInicioContrato").value
                    End If
                    ' A termination date inside the window moves the window end back to that date.
                    If Not IsDBNull(dset.Fields("pffDtRescisao").value) Then
                        If VB6Methods.Format6(dset.Fields("pffDtRescisao").value, "yyyy/mm/dd", 0, 0) <= VB6Methods.Format6(dtFimPesq, "yyyy/mm/dd", 0, 0) And VB6Methods.Format6(dset.Fields("pffDtRescisao").value, "yyyy/mm/dd", 0, 0) >= VB6Methods.Format6(dtInicioPesq, "yyyy/mm/dd", 0, 0) Then
                            dtFimPesq = dset.Fields("pffDtRescisao").value
                        End If
                    End If
                    If iMetodoRateio = 1 Then
                        ' The lookup fills the H13 arrays for this window. A False result ends the
                        ' run through Sai_Geral.
                        nResulBsc = fBuscaCodLotH13(nCodPessoaAntH13, dtInicioPesq, dtFimPesq)
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    Else
                        nResulBsc = fBuscaCodGPSH13(nCodPessoaAntH13, dtInicioPesq, dtFimPesq)
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    End If
                End If
Proxima_folha_H13:

                'calculando o valor referência da folha
                nContRef = 0
                nCont = 0
                nTotPagoAux = 0
                nTotPagoReferAux = 0
                ' Same single-allocation and remainder rules, applied to vtCodLotGpsH13 and
                ' vtPercH13.
                If VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1) = 1 Then
                    If iMetodoRateio = 1 Then
                        nResulBsc = fGravaRateio(dset.Fields("fihCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    Else
                        nResulBsc = fGravaRateio(dset.Fields("fihCodGRPS").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    End If
                    If nResulBsc = True Then
                        GoTo Sai_Geral
                    Else
                        GoTo Proxima
                    End If
                Else
                    ' The amount and reference of this detail row are split by vtPercH13.
                    nTotParcRubrAux = 0
                    nTotParcLotAux = 0
                    nTotPagoAux = oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value)
                    nTotPagoReferAux = oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value)
                    For nCont1 = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1)
                        If nCont1 = VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1) Then
                            nValRefer = VB6Methods.Format6(nTotPagoAux - nTotParcLotAux, "##0.00", 0, 0)
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux - nTotParcRubrAux, "##0.00", 0, 0)
                            nResulBsc = fGravaRateio(vtCodLotGpsH13(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        Else
                            nValRefer = VB6Methods.Format6(nTotPagoAux * vtPercH13(nCont1), "##0.00", 0, 0)
                            nValRefer = oLib.CR_fTrunca(nValRefer, 2)
                            nTotParcLotAux = nTotParcLotAux + nValRefer
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux * vtPercH13(nCont1), "##0.00", 0, 0)
                            nMesCompet = oLib.CR_fTrunca(nMesCompet, 2)
                            nTotParcRubrAux = nTotParcRubrAux + nMesCompet

                            nResulBsc = fGravaRateio(vtCodLotGpsH13(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        End If
                    Next nCont1

                End If
            ElseIf dset.Fields("rubParticipaRateio").value = 6 Then
                ' Participation 6 takes its window from CR_f77BuscaPAqsProgFer, given the person,
                ' competence and this sheet's validity dates.
                If dset.Fields("fihCodPessoa").value <> nCodPessoaAntHFN Then
                    nCodPessoaAntHFN = dset.Fields("fihCodPessoa").value

                    ' The helper's result is overwritten at once by the lookup below. The window
                    ' comes only from the two dates it returns as output arguments.
                    nResulBsc = oModObj.CR_f77BuscaPAqsProgFer(nCodPessoaAntHFN, llCompetencia, dset.Fields("finDtInicVigencia").value, dset.Fields("finDtFimVigencia").value, vsDataVigenciaIni, vsDataVigenciaFim)
                    dtInicioPesq = vsDataVigenciaIni
                    dtFimPesq = vsDataVigenciaFim
                    ' Lotação or cost-centre lookup for that window, into the HFN arrays.
                    If iMetodoRateio = 1 Then
                        nResulBsc = fBuscaCodLotHFN(nCodPessoaAntHFN, dtInicioPesq, dtFimPesq)
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    Else
                        nResulBsc = fBuscaCodGPSHFN(nCodPessoaAntHFN, dtInicioPesq, dtFimPesq)
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    End If
                End If
Proxima_folha_HFN:

                'calculando o valor referência da folha
                nContRef = 0
                nCont = 0
                nTotPagoAux = 0
                nTotPagoReferAux = 0
                ' Same single-allocation and remainder rules, applied to vtCodLotGpsHFN and
                ' vtPercHFN.
                If VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1) = 1 Then
                    If iMetodoRateio = 1 Then
                        nResulBsc = fGravaRateio(dset.Fields("fihCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    Else
                        nResulBsc = fGravaRateio(dset.Fields("fihCodGRPS").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    End If
                    If nResulBsc = True Then
                        GoTo Sai_Geral
                    Else
                        GoTo Proxima
                    End If
                Else

                    nTotParcRubrAux = 0
                    nTotParcLotAux = 0
                    nTotPagoAux = oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value)
                    nTotPagoReferAux = oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value)
                    For nCont1 = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1)
                        If nCont1 = VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1) Then
                            nValRefer = VB6Methods.Format6(nTotPagoAux - nTotParcLotAux, "##0.00", 0, 0)
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux - nTotParcRubrAux, "##0.00", 0, 0)
                            nResulBsc = fGravaRateio(vtCodLotGpsHFN(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        Else

                            nValRefer = VB6Methods.Format6(nTotPagoAux * vtPercHFN(nCont1), "##0.00", 0, 0)
                            nValRefer = oLib.CR_fTrunca(nValRefer, 2)
                            nTotParcLotAux = nTotParcLotAux + nValRefer
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux * vtPercHFN(nCont1), "##0.00", 0, 0)
                            nMesCompet = oLib.CR_fTrunca(nMesCompet, 2)
                            nTotParcRubrAux = nTotParcRubrAux + nMesCompet
                            nResulBsc = fGravaRateio(vtCodLotGpsHFN(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        End If
                    Next nCont1

                End If
                ' Pode ser a Rescisão ou Saldo de Salário por Rescisão
            ElseIf dset.Fields("rubParticipaRateio").value = 7 Then
                ' Participation 7 derives its window from CR_f77BuscaPAqsSelResc, which returns a
                ' start date and two month counts.
                If dset.Fields("fihCodPessoa").value <> nCodPessoaAntHFV Then
                    nCodPessoaAntHFV = dset.Fields("fihCodPessoa").value

                    ' Fills vsDataVigenciaIni, nResbcCarac and nResbcRubrLiq for this person and
                    ' competence.
                    nResulBsc = oModObj.CR_f77BuscaPAqsSelResc(nCodPessoaAntHFV, llCompetencia, vsDataVigenciaIni, nResbcCarac, nResbcRubrLiq)
                    ' A zero month count writes nothing for this record. Resetting the marker
                    ' makes the next record of the same person repeat the lookup.
                    If nResbcCarac = 0 Then
                        nCodPessoaAntHFV = 0
                        GoTo Proxima
                    End If
                    dtInicioPesq = vsDataVigenciaIni
                    ' The window spans nResbcCarac months from the start date, e.g. 3 gives three
                    ' months after vsDataVigenciaIni.
                    dtFimPesq = VB6VariantMethods.DateAdd6("m", nResbcCarac, dtInicioPesq)
                    If Not IsDBNull(dset.Fields("pffDtRescisao").value) Then
                        ' An earlier termination date shortens the window. Unlike the monthly
                        ' case, there is no lower bound check here.
                        If VB6Methods.Format6(dset.Fields("pffDtRescisao").value, "yyyy/mm/dd", 0, 0) < VB6Methods.Format6(dtFimPesq, "yyyy/mm/dd", 0, 0) Then
                            dtFimPesq = dset.Fields("pffDtRescisao").value
                        End If
                    End If
                    If iMetodoRateio = 1 Then
                        nResulBsc = fBuscaCodLotHFV(nCodPessoaAntHFV, dtInicioPesq, dtFimPesq)
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    Else
                        nResulBsc = fBuscaCodGPSHFV(nCodPessoaAntHFV, dtInicioPesq, dtFimPesq)
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    End If
                End If
Proxima_folha_HFV:

                'calculando o valor referência da folha
                nContRef = 0
                nCont = 0
                nTotPagoAux = 0
                nTotPagoReferAux = 0
                ' Same single-allocation and remainder rules, applied to vtCodLotGpsHFV and
                ' vtPercHFV.
                If VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1) = 1 Then
                    If iMetodoRateio = 1 Then
                        nResulBsc = fGravaRateio(dset.Fields("fihCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    Else
                        nResulBsc = fGravaRateio(dset.Fields("fihCodGRPS").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    End If
                    If nResulBsc = True Then
                        GoTo Sai_Geral
                    Else
                        GoTo Proxima
                    End If
                Else

                    nTotParcRubrAux = 0
                    nTotParcLotAux = 0
                    nTotPagoAux = oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value)
                    nTotPagoReferAux = oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value)
                    For nCont1 = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1)
                        If nCont1 = VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1) Then
                            nValRefer = VB6Methods.Format6(nTotPagoAux - nTotParcLotAux, "##0.00", 0, 0)
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux - nTotParcRubrAux, "##0.00", 0, 0)
                            nResulBsc = fGravaRateio(vtCodLotGpsHFV(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        Else

                            nValRefer = VB6Methods.Format6(nTotPagoAux * vtPercHFV(nCont1), "##0.00", 0, 0)
                            nValRefer = oLib.CR_fTrunca(nValRefer, 2)
                            nTotParcLotAux = nTotParcLotAux + nValRefer
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux * vtPercHFV(nCont1), "##0.00", 0, 0)
                            nMesCompet = oLib.CR_fTrunca(nMesCompet, 2)
                            nTotParcRubrAux = nTotParcRubrAux + nMesCompet
                            nResulBsc = fGravaRateio(vtCodLotGpsHFV(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        End If
                    Next nCont1

                End If
                ' Férias Proporcionais de Férias
            ElseIf dset.Fields("rubParticipaRateio").value = 8 Then
                ' Participation 8 uses the same helper, but skips the record when nResbcRubrLiq is
                ' zero.
                If dset.Fields("fihCodPessoa").value <> nCodPessoaAntHFP Then
                    nCodPessoaAntHFP = dset.Fields("fihCodPessoa").value
                    nResulBsc = oModObj.CR_f77BuscaPAqsSelResc(nCodPessoaAntHFP, llCompetencia, vsDataVigenciaIni, nResbcCarac, nResbcRubrLiq)
                    ' Resetting the marker to 0 makes the next record of this person run the
                    ' lookup again rather than reuse old arrays.
                    If nResbcRubrLiq = 0 Then
                        nCodPessoaAntHFP = 0
                        GoTo Proxima
                    End If
                    ' When nResbcCarac is set, the window starts that many months after the
                    ' returned start date; otherwise it starts at the date itself.
                    If nResbcCarac <> 0 Then
                        dtInicioPesq = vsDataVigenciaIni
                        dtInicioPesq = VB6VariantMethods.DateAdd6("m", nResbcCarac, dtInicioPesq)
                    Else
                        dtInicioPesq = vsDataVigenciaIni
                    End If
                    ' Example: nResbcCarac 12 and nResbcRubrLiq 4 give a window starting twelve
                    ' months after vsDataVigenciaIni and lasting four months.
                    dtFimPesq = VB6VariantMethods.DateAdd6("m", nResbcRubrLiq, dtInicioPesq)
                    If Not IsDBNull(dset.Fields("pffDtRescisao").value) Then
                        ' As in participation 7, a termination date before the window end becomes
                        ' the new end.
                        If VB6Methods.Format6(dset.Fields("pffDtRescisao").value, "yyyy/mm/dd", 0, 0) < VB6Methods.Format6(dtFimPesq, "yyyy/mm/dd", 0, 0) Then
                            dtFimPesq = dset.Fields("pffDtRescisao").value
                        End If
                    End If
                    If iMetodoRateio = 1 Then
                        nResulBsc = fBuscaCodLotHFP(nCodPessoaAntHFP, dtInicioPesq, dtFimPesq)
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    Else
                        nResulBsc = fBuscaCodGPSHFP(nCodPessoaAntHFP, dtInicioPesq, dtFimPesq)
                        If nResulBsc = False Then
                            GoTo Sai_Geral
                        End If
                    End If
                End If
Proxima_folha_HFP:

                'calculando o valor referência da folha
                nContRef = 0
                nCont = 0
                nTotPagoAux = 0
                nTotPagoReferAux = 0
                ' Same single-allocation and remainder rules, applied to vtCodLotGpsHFP and
                ' vtPercHFP.
                If VB6ArrayMethods.UBound6(vtCodLotGpsHFP, 1) = 1 Then
                    If iMetodoRateio = 1 Then
                        nResulBsc = fGravaRateio(dset.Fields("fihCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    Else
                        nResulBsc = fGravaRateio(dset.Fields("fihCodGRPS").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    End If
                    If nResulBsc = True Then
                        GoTo Sai_Geral
                    Else
                        GoTo Proxima
                    End If
                Else

                    nTotParcRubrAux = 0
                    nTotParcLotAux = 0
                    nTotPagoAux = oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value)
                    nTotPagoReferAux = oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value)
                    For nCont1 = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHFP, 1)
                        If nCont1 = VB6ArrayMethods.UBound6(vtCodLotGpsHFP, 1) Then
                            nValRefer = VB6Methods.Format6(nTotPagoAux - nTotParcLotAux, "##0.00", 0, 0)
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux - nTotParcRubrAux, "##0.00", 0, 0)
                            nResulBsc = fGravaRateio(vtCodLotGpsHFP(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        Else

                            nValRefer = VB6Methods.Format6(nTotPagoAux * vtPercHFP(nCont1), "##0.00", 0, 0)
                            nValRefer = oLib.CR_fTrunca(nValRefer, 2)
                            nTotParcLotAux = nTotParcLotAux + nValRefer
                            nMesCompet = VB6Methods.Format6(nTotPagoReferAux * vtPercHFP(nCont1), "##0.00", 0, 0)
                            nMesCompet = oLib.CR_fTrunca(nMesCompet, 2)
                            nTotParcRubrAux = nTotParcRubrAux + nMesCompet
                            nResulBsc = fGravaRateio(vtCodLotGpsHFP(nCont1), dset.Fields("finCodigoRubrica").value, nMesCompet, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            End If
                        End If
                    Next nCont1

                End If


            End If

' Every first-pass record ends here unless the run stopped at Sai_Geral, including rows skipped by
' the empty total branches.
Proxima:
            vnLinTab = vnLinTab + 1
            ' Progress is the record count times the per-record step, reported as phase 1 of 2.
            nResulBsc = CR_fSetProgresso("Cálculo Do Rateio...", 1, "Processando...", "Fase 1/2", vnLinTab * vnQtdLinhas)
            dset.MoveNext()
            VB6Methods.DoEvents6()
        End While

        ' The first pass is complete before the same query is run again, so the second pass sees
        ' every split written by the first.
        If Not dset Is Nothing Then dset.Close()
        dset = Nothing

        vnLinTab = 0
        ' Re-executes the identical query text kept in s, with the records in the same order.
        dset = HSIS.BDConexao.Execute(s, , 0)
        nResulBsc = CR_fSetProgresso("Cálculo Do Rateio...", 2, "Inicializando... ", "", 0)
        ' Resets the base cache so that the first second-pass record always queries its base sums.
        nCodPessoaAnt = 0
        nCodBaseAnt = 0
        sChaveFolhaAnt = ""


        ' Second pass: only participation 2 and the three total rubrics do work. Every other row
        ' just advances the progress.
        While Not dset.EOF
            'Faz a busca pelos valores monetários total de toda rubrica envolvida
            If dset.Fields("rubParticipaRateio").value = 2 Or dset.Fields("finCodigoRubrica").value = nCodRubrTotProv Or dset.Fields("finCodigoRubrica").value = nCodRubrTotDesc Or dset.Fields("finCodigoRubrica").value = nCodRubrLiq Then
                ' The base amounts are cached per person, base rubric and sheet. When none
                ' changes, nCont1, tbLotac, tbTotParLot and nTotBase keep the values from the
                ' previous lookup.
                sChaveFolha = CStr(dset.Fields("fihTipoFolha").value) & "|" & CStr(dset.Fields("fihTipoFolhaSecund").value) & "|" & CStr(dset.Fields("fihDtInicVigencia").value) & "|" & CStr(dset.Fields("finCaracFolha").value)
                ' The cache key combines person, base rubric and sheet key. A change in any of
                ' them rebuilds tbLotac, tbTotParLot and nTotBase.
                If dset.Fields("fihCodPessoa").value <> nCodPessoaAnt Or dset.Fields("rubRateioRubrBase").value <> nCodBaseAnt Or sChaveFolha <> sChaveFolhaAnt Then
                    nCodPessoaAnt = dset.Fields("fihCodPessoa").value
                    nCodBaseAnt = dset.Fields("rubRateioRubrBase").value
                    sChaveFolhaAnt = sChaveFolha
                    ' Sums, per lotação, the stored split amounts of every rubric that feeds this
                    ' base rubric in BASE. Each amount is scaled by basFatorMultipl /
                    ' basFatorDivisao.
                    Sql = "SELECT rtlCodLotacao, "

                    ' For database class 4 the amount is cast to double before summing; other
                    ' classes sum the column as it is.
                    If HSIS.BDClasse = 4 Then
                        Sql = Sql & "Sum(Cast(rtlValorMonetario as double) * basFatorMultipl / basFatorDivisao) AS VLR"
                    Else
                        Sql = Sql & "Sum(rtlValorMonetario * basFatorMultipl / basFatorDivisao) AS VLR"
                    End If

                    Sql = Sql & " FROM RATEIO_LOTAC, BASE"
                    Sql = Sql & " WHERE rtlCodEmpresa = '" & HSIS.CodEmpresa & "'"
                    Sql = Sql & " AND rtlCodigoRubrica = basCodigoRubricaIncid"
                    Sql = Sql & " AND basCodigoRubricaBase = " & dset.Fields("rubRateioRubrBase").value
                    ' Limited to the header's branch, person, competence and the full sheet key,
                    ' so other sheets of the same person are not included.
                    Sql = Sql & " AND rtlNroFilial = " & dset.Fields("fihNroFilial").value
                    Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("fihCodPessoa").value
                    Sql = Sql & " AND rtlDataCompet = " & dset.Fields("fihDataCompet").value
                    Sql = Sql & " AND rtlTipoFolha = '" & dset.Fields("fihTipoFolha").value & "'"
                    Sql = Sql & " AND rtlTipoFolhaSecund = '" & dset.Fields("fihTipoFolhaSecund").value & "'"
                    Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("fihDtInicVigencia").value, HSIS.BDClasse)
                    Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").value

                    ' One row per lotação, in lotação order. That order decides which lotação is
                    ' last and receives the remainder.
                    Sql = Sql & " GROUP BY rtlCodLotacao"
                    Sql = Sql & " ORDER BY rtlCodLotacao"
                    nValRefer = 0
                    If Not dsetmvc Is Nothing AndAlso dsetmvc.State = ObjectStateEnum.adStateOpen Then dsetmvc.Close()
                    dsetmvc = HSIS.BDConexao.Execute(Sql, , 0)
                    ' tbLotac and tbTotParLot are rebuilt from index 1, keeping slot 0 unused.
                    ' nCont1 ends as the number of lotações found.
                    nCont1 = 0

                    nTotBase = 0

                    ' nTotBase becomes the sum of all lotação bases and is the divisor for each
                    ' lotação's share.
                    While Not dsetmvc.EOF
                        nCont1 = nCont1 + 1
                        ReDim Preserve tbTotParLot(nCont1)
                        ReDim Preserve tbLotac(nCont1)
                        tbLotac(nCont1) = dsetmvc.Fields("rtlCodLotacao").value
                        'valor total da rubrica base do funcionário baseado na lotação
                        nValRefer = oLib.CR_fFormataValor(0 & dsetmvc.Fields("VLR").value)
                        tbTotParLot(nCont1) = nValRefer
                        ' Armazena o valor Total dentro da faixa aonde foi pesquisado

                        nTotBase = nTotBase + nValRefer

                        dsetmvc.MoveNext()
                        VB6Methods.DoEvents6()
                    End While

                End If
                ' Without base rows the whole amount and reference go to the header's lotação or
                ' GRPS code, as in the first pass.
                If nCont1 = 0 Then ' A pessoa não foi abnsenteísta no mês em questão

                    ' The GoTo Proxima_folha after the write skips the split loop entirely.
                    If iMetodoRateio = 1 Then
                        nResulBsc = fGravaRateio(dset.Fields("fihCodLotacao").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    Else
                        ' Se o método for de centro de custo
                        nResulBsc = fGravaRateio(dset.Fields("fihCodGRPS").value, dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value))
                    End If
                    If nResulBsc = True Then
                        GoTo Sai_Geral
                    Else
                        GoTo Proxima_folha
                    End If
                End If
                'Faz a busca usando o totalizador encontrado como parametro.
                nContRef = 0
                nTotPagoAux = 0
                ' One iteration per lotação found for the base. nContRef walks tbLotac in the same
                ' order.
                For nAuxResbcCarac = 1 To nCont1

                    nContRef = nContRef + 1
                    ' Total rubrics are not split by ratio. Each lotação gets its own sums of
                    ' stored earnings and deductions instead.
                    If dset.Fields("finCodigoRubrica").value = nCodRubrTotProv _
                        Or dset.Fields("finCodigoRubrica").value = nCodRubrTotDesc _
                        Or dset.Fields("finCodigoRubrica").value = nCodRubrLiq Then
                        If dset.Fields("finCodigoRubrica").value = nCodRubrTotProv _
                            Or dset.Fields("finCodigoRubrica").value = nCodRubrLiq Then
                            ' Sums the earnings rubrics (rubTipo P) stored for this lotação,
                            ' person and sheet, casting for database class 4 as above.
                            If HSIS.BDClasse = 4 Then
                                Sql = "SELECT Sum(Cast(rtlValorMonetario as double)) AS VLR"
                            Else
                                Sql = "SELECT Sum(rtlValorMonetario) AS VLR"
                            End If

                            Sql = Sql & " FROM RATEIO_LOTAC, RUBRICA"
                            Sql = Sql & " WHERE rtlCodEmpresa = '" & HSIS.CodEmpresa & "'"
                            Sql = Sql & " AND rubCodEmpresa = '" & P_EmpRubrica & "'"
                            Sql = Sql & " AND rtlCodigoRubrica = rubCodigoRubrica"
                            Sql = Sql & " AND rtlNroFilial = " & dset.Fields("fihNroFilial").value
                            Sql = Sql & " AND rtlCodLotacao = '" & tbLotac(nContRef) & "'"
                            Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").value
                            Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").value
                            Sql = Sql & " AND rtlTipoFolha = '" & dset.Fields("finTipoFolha").value & "'"
                            Sql = Sql & " AND rtlTipoFolhaSecund = '" & dset.Fields("finTipoFolhaSecund").value & "'"
                            Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").value, HSIS.BDClasse)
                            Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").value
                            ' The result covers whatever RATEIO_LOTAC holds for that lotação at
                            ' this moment, which depends on the priority order of the query.
                            Sql = Sql & " AND rubTipo = 'P'"
                            If Not dsetmvl Is Nothing AndAlso dsetmvl.State = ObjectStateEnum.adStateOpen Then dsetmvl.Close()
                            dsetmvl = HSIS.BDConexao.Execute(Sql, , 0)
                            nValRefer = 0
                            If Not dsetmvl.EOF Then
                                nValRefer = oLib.CR_fFormataValor(0 & dsetmvl.Fields("VLR").value)
                            End If
                            'grava registro
                            If dset.Fields("finCodigoRubrica").value = nCodRubrTotProv Then
                                ' Total earnings are written with reference 0; the jump then
                                ' bypasses the deduction and net steps for this lotação.
                                nResulBsc = fGravaRateio(tbLotac(nContRef), dset.Fields("finCodigoRubrica").value, 0, nValRefer)
                                If nResulBsc = True Then
                                    GoTo Sai_Geral
                                Else
                                    GoTo Proximor
                                End If
                            End If
                            ' For the net-pay rubric the earnings sum is kept instead of being
                            ' written, for the subtraction below.
                            nTotProv = nValRefer
                        End If
Proximor:
                        ' Deductions (rubTipo D) are summed the same way for both the
                        ' total-deductions rubric and the net-pay rubric.
                        If dset.Fields("finCodigoRubrica").value = nCodRubrTotDesc _
                            Or dset.Fields("finCodigoRubrica").value = nCodRubrLiq Then
                            If HSIS.BDClasse = 4 Then
                                Sql = "SELECT Sum(Cast(rtlValorMonetario as double)) AS VLR"
                            Else
                                Sql = "SELECT Sum(rtlValorMonetario) AS VLR"
                            End If

                            Sql = Sql & " FROM RATEIO_LOTAC, RUBRICA"
                            Sql = Sql & " WHERE rtlCodEmpresa = '" & HSIS.CodEmpresa & "'"
                            Sql = Sql & " AND rubCodEmpresa = '" & P_EmpRubrica & "'"
                            Sql = Sql & " AND rtlCodigoRubrica = rubCodigoRubrica"
                            Sql = Sql & " AND rtlNroFilial = " & dset.Fields("fihNroFilial").value
                            Sql = Sql & " AND rtlCodLotacao = '" & tbLotac(nContRef) & "'"
                            Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").value
                            Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").value
                            Sql = Sql & " AND rtlTipoFolha = '" & dset.Fields("finTipoFolha").value & "'"
                            Sql = Sql & " AND rtlTipoFolhaSecund = '" & dset.Fields("finTipoFolhaSecund").value & "'"
                            Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").value, HSIS.BDClasse)
                            Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").value
                            Sql = Sql & " AND rubTipo = 'D'"
                            If Not dsetmvl Is Nothing AndAlso dsetmvl.State = ObjectStateEnum.adStateOpen Then dsetmvl.Close()
                            dsetmvl = HSIS.BDConexao.Execute(Sql, , 0)
                            nValRefer = 0
                            If Not dsetmvl.EOF Then
                                nValRefer = oLib.CR_fFormataValor(0 & dsetmvl.Fields("VLR").value)
                            End If
                            'grava registro
                            If dset.Fields("finCodigoRubrica").value = nCodRubrTotDesc Then
                                ' Total deductions are written with reference 0 and the loop moves
                                ' on to the next lotação.
                                nResulBsc = fGravaRateio(tbLotac(nContRef), dset.Fields("finCodigoRubrica").value, 0, nValRefer)
                                If nResulBsc = True Then
                                    GoTo Sai_Geral
                                Else
                                    GoTo Proximod
                                End If
                            End If
                            ' For net pay the deductions sum is kept as well.
                            nTotDesc = nValRefer
                        End If
Proximod:
                        ' Only the net-pay rubric reaches the subtraction; every other total
                        ' rubric goes straight to the next lotação.
                        If dset.Fields("finCodigoRubrica").value = nCodRubrLiq Then
                            ' Example: earnings 2000 and deductions 450 give 1550 for the lotação.
                            nValRefer = nTotProv - nTotDesc
                            ' A negative net, e.g. earnings 2000 and deductions 2100, is written
                            ' as 0.
                            If nValRefer < 0 Then nValRefer = 0
                            nResulBsc = fGravaRateio(tbLotac(nContRef), dset.Fields("finCodigoRubrica").value, 0, nValRefer)
                            If nResulBsc = True Then
                                GoTo Sai_Geral
                            Else
                                GoTo Proximo
                            End If
                        Else
                            GoTo Proximo
                        End If
                    End If

                    ' Se não encontrou um valor referencia então pressupoem-se que trata-se de uma base total
                    If nContRef = nCont1 Then
                        ' The last lotação takes what is left of the amount, so the written values
                        ' add up to the rubric's amount.
                        nMesCompet = VB6Methods.Format6(oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value) - nTotPagoAux, "##0.00", 0, 0)
                        nResulBsc = fGravaRateio(tbLotac(nContRef), dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), nMesCompet)
                        If nResulBsc = True Then
                            GoTo Sai_Geral
                        Else
                            GoTo Proximo
                        End If
                    End If

                    ' The lotação's share is its base over the total base, formatted to ten
                    ' decimals, e.g. 600 / 1000 = 0.6.
                    If nTotBase <> 0 Then
                        nValRefer = VB6Methods.Format6(tbTotParLot(nContRef) / nTotBase, "#,##0.0000000000", 0, 0)
                    Else
                        nValRefer = 0
                    End If


                    ' Example: amount 1000 with bases 600, 300 and 100 gives 600 and 300 here, and
                    ' the last lotação gets 1000 - 900 = 100.
                    nMesCompet = oLib.CR_fTrunca(oLib.CR_fFormataValor(0 & dset.Fields("finValorMonetario").value) * nValRefer, 2)
                    nMesCompet = oLib.CR_fTrunca(nMesCompet, 2)
                    'se a quantidade referência da str_pagamento for diferente do total de rubrica base da fichafinanc
                    If nTotPagoAux + nMesCompet > oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value) Then
                        'grava diferença
                        If nTotPagoAux >= oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value) Then
                            ' If the running total plus this share would exceed the amount, the
                            ' share is cut to what is left, or to 0 when nothing remains.
                            nMesCompet = 0
                        Else
                            nMesCompet = oLib.CR_fTrunca(oLib.CR_fFormataValor(dset.Fields("finValorMonetario").value) - nTotPagoAux, 2)
                        End If

                    End If

                    'totalizador
                    nTotPagoAux = nTotPagoAux + nMesCompet

                    ' Each lotação is written with the rubric's full reference, unsplit, and its
                    ' share of the amount.
                    nResulBsc = fGravaRateio(tbLotac(nContRef), dset.Fields("finCodigoRubrica").value, oLib.CR_fFormataValor(dset.Fields("finValorReferencia").value), nMesCompet)

                    If nResulBsc = True Then
                        GoTo Sai_Geral
                    End If
' Total-rubric rows jump here after their write, bypassing the ratio split.
Proximo:
                Next nAuxResbcCarac

            End If
' Every second-pass record ends here, whether or not it took part.
Proxima_folha:
            vnLinTab = vnLinTab + 1
            ' Reported as phase 2 of 2, with the same step as the first pass.
            nResulBsc = CR_fSetProgresso("Cálculo do Rateio...", 1, "Processando...", "Fase 2/2", vnLinTab * vnQtdLinhas)
            dset.MoveNext()
            VB6Methods.DoEvents6()
        End While

' Reached when the second pass ends, on any jump from a helper result, and from the error handler.
Sai_Geral:
        CR_sResetProgresso()
        ' Each recordset is closed only if it exists and is open, since any of them may never have
        ' been used in this run.
        If Not dset Is Nothing Then
            If dset.State = ObjectStateEnum.adStateOpen Then dset.Close()
        End If
        If Not dsetmov Is Nothing Then
            If dsetmov.State = ObjectStateEnum.adStateOpen Then dsetmov.Close()
        End If
        If Not dsetmvc Is Nothing Then
            If dsetmvc.State = ObjectStateEnum.adStateOpen Then dsetmvc.Close()
        End If
        If Not dsetmvl Is Nothing Then
            If dsetmvl.State = ObjectStateEnum.adStateOpen Then dsetmvl.Close()
        End If
        ' Restores the pointer set to hourglass before the calculation started.
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        ' The error number, its text and a label with the routine name and the failing line are
        ' passed to oErr.CR_TrataErros, whose answer decides how execution continues.
        nResulBsc = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Cálculo Rateio Ln.: " & Erl())
        ' Answer 4 retries the failing statement and 5 resumes after it; any other answer ends the
        ' run through Sai_Geral.
        Select Case nResulBsc
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        Resume Sai_Geral
        Resume

    End Sub
End Class
