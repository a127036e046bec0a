Imports VBLibrary.VB6Methods
Imports VBLibrary.VB6ArrayMethods
Imports VisualBasic6_Support

Partial Friend Class f77GeraContabilizacaoNew
    Inherits VBLibrary.VB6Form

#Region "Eventos Componentes > cmdGeraCtbl_Click" '= # = # = # = # = # = # = # = # = # = # = # = # = # = # = # = # = # = # = # = # = # = # = # = 
    ''' <summary>
    ''' Handles the generation button in two phases for each company of the selected sheets. Phase
    ''' one reads payroll or split values and writes one work-table row per account definition
    ''' through the shared oCtTrab object. Phase two reads the accounts of the plan in use, sums the
    ''' work table for each account and writes the accounting entries through oLcCont. Report modes
    ''' then print a summary report. Exits taken through Exit Sub skip the Saida label, so the
    ''' hourglass set later is restored only where a path sets the pointer itself.
    ''' </summary>
    Private Sub cmdGeraCtbl_Click() Handles cmdGeraCtbl.Click 'MOD002
        Dim iAux1 As Short
        ' dAux1 and dAux2 hold the VLM and VLR sums of the current phase-one row, already scaled
        ' by the rubric factors in the query but not yet split by cost-center participation.
        Dim dAux1 As Double
        Dim dAux2 As Double
        Dim sMsg As String
        Dim iResp As Short
        Dim iRet As Short
        Dim sMaskCta As String = ""
        Dim sMaskCCusto As String = ""
        Dim sMaskEdCC As String = ""
        Dim sMaskEdCCAux As String = ""
        Dim iCt As Short
        Dim i As Short
        Dim iLinGrade As Integer
        Dim iTpFol As Short
        Dim iQtdRegistrosLancto As Integer
        Dim iQtdRegistrosProcessados As Integer
        Dim iCtEmpresa As Integer
        Dim sCodCad As String = ""
        Dim sNomeCad As String = ""
        Dim sCodLotacao As String = ""
        Dim sAux As String = ""
        Dim sFolhaNaoIntegra As String = ""
        Dim sNomeFolhaNaoIntegra As String = ""
        Dim sSelFormula As String = ""

        ' dTotPercent and dAcumMon drive the first split, across the mapped cost centers of one
        ' row group. They are declared without a value, so they start at 0, and they return to 0
        ' only when a split closes at exactly 100.
        Dim dTotPercent As Double
        Dim dValorRateio As Double
        Dim dAcumPerc As Double
        Dim dTotValor As Double

        ' CR_fGetMascEdicao fills the pair wMaskCta/sMaskEdCC for the master account and the pair
        ' wMaskCCusto/sMaskEdCCAux for the cost center. The edited masks are turned into the
        ' report masks sMaskCta and sMaskCCusto.
        Dim wMaskCta As String = ""
        Dim wMaskCCusto As String = ""
        Dim dAcumMon As Double
        Dim lAno As Integer
        Dim iMes As Integer
        Dim iUltDiaMes As Short
        Dim sNomeCampoAux As String = ""
        Dim iPos As Short
        Dim i0 As Short
        Dim iCSG As Short
        ' iNumPessoa is the last person for which transfer checks and person data were handled in
        ' phase one. It starts at 0 and is compared with lCodPessoaPsq so that those lookups run
        ' on a change of person rather than on every definition.
        Dim iNumPessoa As Integer
        ' Status from fVerifTransf or fVerifFFTransf: -1 stops the run, 0 means no pending
        ' transfer, and any other value is treated as a pending transfer by the grupamento rules
        ' below.
        Dim iPendencTransf As Short
        ' iFilialProc holds the typed filial only for the codes checked in the filial validation.
        ' It is compared with branch parameter 1006 in phase one and appended to the complementary
        ' history in phase two.
        Dim iFilialProc As Short
        ' Last master account seen for codes 25 and 26 in phase two. A detail row is skipped when
        ' its master equals this value.
        Dim sRateioProjAtiv As String = ""
        Dim bPodeProc As Boolean
        ' iGrupoHist and lGrupoCompl are cache keys for the history and complementary-history
        ' texts in phase two. Both are reset to 0 per company, together with their cached texts.
        Dim iGrupoHist As Short
        Dim sDescrHist As String = ""
        Dim lGrupoCompl As Short
        Dim sCodGrupamento As String = ""
        ' In the CST0041 group path this holds the last cost center whose result center was looked
        ' up. It is not used as a mask there.
        Dim wMaskCCustoEstrut As String = ""

        Dim vrDescrHist As String = ""
        Dim vrNomeCampo As String = ""
        Dim sTpParam As String = ""

        '26/10/2020 - Para enviar no histórico
        Dim sCPFAux As String = ""

        ' sCodCentroResult is the result center of the current mapped cost center in the CST0041
        ' group path. sCodMDO_V and sCodMDO2_V receive the mão de obra codes from CR_fGetMDOPessoa
        ' for CST0170.
        Dim sCodCentroResult As String = ""
        Dim sCodMDO_V As String = ""
        Dim sCodMDO2_V As String = ""

        ' Phase-two progress step, in percent per account. It is set only when the count of
        ' accounts is not 0, so a company without accounts keeps the step of the previous company,
        ' or 0 for the first one.
        Dim ContgCalculo As Single

        ' From here on, any runtime error jumps to Erros. There, CR_TrataErros decides whether to
        ' retry the statement, to skip it or to leave through Saida.
        On Error GoTo Erros

        ' verifica situações anormais
        '
        If FolhaAberta Then
            ' Yes to this message stops the run.
            iResp = oErr.CR_Msg(743, vbYesNo + vbCritical, "Crítica")
            ' Only a Yes ends the routine. No lets the generation go on although FolhaAberta is
            ' set.
            If iResp = vbYes Then
                Exit Sub
            End If
        End If

        ' CR_f77VerifAtivExecutada is called with the current company, the competence
        ' llCompetencia and the arguments 0 and 10. A False result stops the run before the sheet
        ' grid is read.
        If oModObj.CR_f77VerifAtivExecutada(HSIS.CodEmpresa, llCompetencia, 0, 10) = False Then
            MsgBox6("Existem atividades previstas para dias anteriores não realizadas! Verifique.", vbCritical, "Controle de Atividades")
            Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If

        ' opGeracao(0) is direct generation. Every other generation option is a report mode, which
        ' must use only the current company and also needs the auxiliary plan checked further
        ' down.
        If opGeracao(0).Value = False Then
            ' Report modes accept only the current company. Any selected sheet of another company
            ' stops the run.
            For i0 = 1 To UBound6(vEmpresa, 1)
                If vEmpresa(i0) <> HSIS.CodEmpresa Then
                    sAux = "Os Resumos Contábeis só podem ser gerados para a empresa"
                    sAux = sAux & " correntemente selecionada!"
                    ' The message is built in two parts and shown with the critical icon. The run
                    ' ends at the first sheet of another company, so later entries of vEmpresa are
                    ' not checked.
                    MsgBox6(sAux, vbCritical, "Crítica")
                    Me.SSTab1.Tab = 0
                    Exit Sub
                End If
            Next i0
        End If

        ' Data rows are numbered from 1, so row 0 is never scanned. Example: Rows = 6 gives rows 1
        ' to 5, which are scanned twice, once to count and once to fill.
        iLinGrade = (grCot.Rows - 1)
        iCt = 0
        ' Setting Row and Col moves the grid's current cell. CellPicture and Text then read that
        ' cell, so every read in these loops must follow the matching Col assignment.
        For i = 1 To iLinGrade
            ' A row counts as selected only when its column 3 picture is the same object as
            ' picOk.Picture. The Is test compares references, not picture contents.
            grCot.Row = i
            grCot.Col = 3
            ' Selected rows carry the picOk picture in column 3. This first pass only counts them
            ' to size the arrays.
            If grCot.CellPicture Is picOk.Picture Then
                iCt = iCt + 1
            End If
        Next i

        ' Se nenhuma foi selecionada
        '
        If iCt = 0 Then
            ' Message 267 means that no sheet is marked. Tab 2 is brought to the front before
            ' leaving.
            iResp = oErr.CR_Msg(267, vbCritical, "Crítica")
            Me.SSTab1.Tab = 2
            Exit Sub
        End If

        ' define capacidades do tratamento de vetores p/ cada folha/empresa
        '
        ReDim vtCodEmpresa(iCt)
        ' Every vt* array is sized to the number of selected rows and filled from index 1, so
        ' index 0 stays unused. Their common index ties company, sheet code, dates, type and
        ' characteristic of one selected sheet together.
        ReDim vtCodFolha(iCt)
        ReDim vtDtInicVigencia(iCt)
        ReDim vtDtFimVigencia(iCt)
        ReDim vtTpFol(iCt)
        ReDim vtCaracFolha(iCt)
        ' vEmpresaProc starts with only index 0 and grows by one for each new company, so its
        ' upper bound equals the number of companies to process.
        ReDim vEmpresaProc(0)

        ' preenche as informações com as folhas/empresas selecionadas
        '
        iCt = 0
        ' sHistAux holds the company of the previous selected row. A company enters vEmpresaProc
        ' only when it differs from that row, so the list has no repeats only when each company's
        ' selected rows are adjacent in the grid.
        Dim sHistAux As String = ""
        ' iCtEmpProc counts distinct companies here. It is reset to 0 before the processing loop
        ' and then used as that loop's index.
        iCtEmpProc = 0
        For i = 1 To iLinGrade
            grCot.Row = i
            grCot.Col = 3
            If grCot.CellPicture Is picOk.Picture Then
                iCt = iCt + 1
                grCot.Col = 0
                vtCodEmpresa(iCt) = grCot.Text

                ' 25/04/2013
                If vtCodEmpresa(iCt) <> sHistAux Then
                    ' Example: selected rows of companies "A", "A", "B" give vEmpresaProc(1) = "A"
                    ' and vEmpresaProc(2) = "B", with iCtEmpProc ending at 2.
                    iCtEmpProc = iCtEmpProc + 1
                    ReDim Preserve vEmpresaProc(iCtEmpProc)
                    vEmpresaProc(iCtEmpProc) = vtCodEmpresa(iCt)
                    sHistAux = vtCodEmpresa(iCt)
                End If

                ' Column 0 gave the company. Column 1 holds the sheet code with its version after
                ' a dot, and columns 4 to 6 hold the dates and the characteristic.
                grCot.Col = 1
                iPos = InStr(grCot.Text, ".")      ' código + versão
                ' Keeps the code before "." and the last two characters. Example: "123.01" gives
                ' "12301". The column text must contain a ".".
                vtCodFolha(iCt) = Strings.Left(grCot.Text, iPos - 1) & Strings.Right(grCot.Text, 2)
                ' Columns 4 and 5 keep their text form. CR_FormatData formats them later for the
                ' database class when the sheet filter is built, except for sheets of type 2,
                ' whose filter has no dates.
                grCot.Col = 4
                vtDtInicVigencia(iCt) = grCot.Text
                grCot.Col = 5
                vtDtFimVigencia(iCt) = grCot.Text
                grCot.Col = 6
                ' The type is looked up under company P_EmpTpFolha with the code+version built
                ' above. Grid column 6 is then passed with that type to CR_fCaracFolhaNum, whose
                ' result is written unquoted into the SQL sheet filters.
                iTpFol = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(iCt)))
                vtTpFol(iCt) = iTpFol
                vtCaracFolha(iCt) = CR_fCaracFolhaNum(grCot.Text, iTpFol)

                ' 17/09/2012 - Mostra mensagem se a folha selecionada não estava marcada integrar contabilização
                If oModObj.CR_f77GetFolhaProcesso(4, "000", vtCodFolha(iCt)) = 2 Then
                    ' Column 1 shows the code with its dot and column 2 the sheet name. Both go
                    ' into the warning message as the user sees them in the grid.
                    grCot.Col = 1
                    sFolhaNaoIntegra = grCot.Text
                    grCot.Col = 2
                    sNomeFolhaNaoIntegra = grCot.Text
                    sMsg = "A folha " & sFolhaNaoIntegra & " - " & sNomeFolhaNaoIntegra & " NÃO está assinalada no Cadastro de Folhas"
                    sMsg = sMsg & " como integrando a geração da Contabilização! Prossegue assim mesmo?"
                    iResp = MsgBox6(sMsg, vbYesNo + vbQuestion, "Aviso")
                    ' Any answer other than Yes stops on tab 2. Yes keeps the sheet selected and
                    ' moves on to the next row.
                    If iResp <> vbYes Then
                        Me.SSTab1.Tab = 2
                        Exit Sub
                    End If
                End If

            Else    ' 20/03/2014 - Afere Folha marcada para Integrar Contabilização mas não consta da grade   
                ' Rows that are not selected are checked too, so a sheet flagged to integrate but
                ' left out is reported. A row with an empty column 1 is ignored.
                grCot.Col = 1
                If grCot.Text <> "" Then
                    ' Same code+version rule as for selected rows. Example: "045.03" gives
                    ' "04503".
                    iPos = InStr(grCot.Text, ".")      ' código + versão
                    sAux = Strings.Left(grCot.Text, iPos - 1) & Strings.Right(grCot.Text, 2)
                    ' Rows not selected are checked too: a return of 1 means the sheet is flagged
                    ' but left out of the selection.
                    If oModObj.CR_f77GetFolhaProcesso(4, "000", sAux) = 1 Then
                        grCot.Col = 1
                        sFolhaNaoIntegra = grCot.Text
                        grCot.Col = 2
                        sNomeFolhaNaoIntegra = grCot.Text
                        sMsg = "A folha " & sFolhaNaoIntegra & " - " & sNomeFolhaNaoIntegra & " está assinalada no Cadastro de Folhas"
                        sMsg = sMsg & " como integrando a geração da Contabilização! Prossegue assim mesmo?"
                        iResp = MsgBox6(sMsg, vbYesNo + vbQuestion, "Aviso")
                        If iResp <> vbYes Then
                            Me.SSTab1.Tab = 2
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Next i
        ' Repeats the empty check after the arrays are filled.
        If iCt = 0 Then
            iResp = oErr.CR_Msg(267, vbCritical, "Crítica")
            Me.SSTab1.Tab = 2
            Exit Sub
        End If

        '13/04/2022 - Verifica Plano de Contas Principal
        If Trim(Me.txTpPlano.Text) = "" Then
            ' Message 24 is reused for each missing field on tab 3. The focus moves to the
            ' matching lookup button: cmdPLst(0) for the main plan, (1) for the group
            ' denomination, (2) for the auxiliary plan and (3) for the CST0022 group.
            iResp = oErr.CR_Msg(24, vbCritical, "Crítica")
            Me.SSTab1.Tab = 3
            Me.cmdPLst(0).SetFocus()
            Exit Sub
        End If
        '13/04/2022
        If Trim(Me.txDenomGrupo.Text) = "" Then
            ' The group denomination is checked only for emptiness. Its code is used in the
            ' queries through vrCodGrupo.
            iResp = oErr.CR_Msg(24, vbCritical, "Crítica")
            Me.SSTab1.Tab = 3
            Me.cmdPLst(1).SetFocus()
            Exit Sub
        End If

        '29/07/2019 - PROD - Ckecagem de Plano Auxiliar se em Diário/Razão
        ' Verifica Plano de Contas Auxiliar
        If opGeracao(0).Value = False Then
            ' The auxiliary plan is required only in report modes, because fGeraEstrAux builds the
            ' structure that those modes post to.
            If Trim(Me.txTpPlanoAux.Text) = "" Then
                iResp = oErr.CR_Msg(24, vbCritical, "Crítica")
                Me.cmdPLst(2).SetFocus()
                Me.SSTab1.Tab = 3
                Exit Sub
            End If

            ' 17/07/2012 - Não permite que o Plano de Contas Principal e Auxiliar sejam iguais
            If vrTpPlano = vrTpPlanoAux Then
                iResp = oErr.CR_Msg(379, vbCritical, "Crítica")
                Me.SSTab1.Tab = 3
                Me.cmdPLst(2).SetFocus()
                Exit Sub
            End If

            ' The message asks for a confirmation and offers cancelling in the same text. The
            ' answer is read as in the comment below it.
            sAux = "Você confirma o Plano de Contas Principal e Auxiliar escolhidos?"
            ' 13/04/2022
            sAux = sAux & " Você deseja cancelar e revisar as definições?"
            ' The question asks whether to cancel, so Yes stops and No continues.
            iResp = MsgBox6(sAux, vbYesNo + vbCritical, "Crítica")
            ' Yes returns to tab 3 to change the plans. No goes on with the chosen pair.
            If iResp = vbYes Then
                Me.SSTab1.Tab = 3
                Exit Sub
            End If
        End If

        '14/05/2019 - PROD - verificações do CST0022
        If P_CstGlb = "CST0022" And Trim(txGrupo.Text) = "" Then
            iResp = oErr.CR_Msg(24, vbCritical, "Crítica")
            Me.SSTab1.Tab = 3
            cmdPLst(3).SetFocus()
            Exit Sub
        End If

        ' 12/05/2012 - Verifica vinculação Centro de Custo x Lotação
        iResp = fVerVincLot()
        ' A Yes to the question below cancels the run. No continues with the lotações that have no
        ' link.
        If iResp = -1 Then
            Exit Sub
        ElseIf iResp = 0 Then
            sAux = "Há Lotação sem vinculação com Centro de Custo."
            sAux = sAux & " Você deseja cancelar e revisar as vinculações?"
            iResp = MsgBox6(sAux, vbYesNo + vbCritical, "Crítica")
            If iResp = vbYes Then
                Exit Sub
            End If
        End If

        ' 13/03/2015 - Verifica se Filial foi informado p/ processar, se não exibe mensagem de erro
        If (P_CstGlb = "CST0033" Or P_CstGlb = "CST0006" _
            Or P_CstGlb = "CST0089" Or P_CstGlb = "CST0096" _
            Or P_CstGlb = "CST0061" Or P_CstGlb = "CST0112" _
            Or P_CstGlb = "CST0073" Or P_CstGlb = "CST0247" _
            Or P_CstGlb = "CST0057") Then

            ' CST0096 and CST0247 accept 0, meaning all filiais, but not blank. The other listed
            ' codes need a non-zero number. CST0057 may leave the field blank.
            Select Case HSIS.CustomID
                ' HSIS.CustomID decides the case here, while the enclosing test used P_CstGlb. The
                ' checks assume both hold the same code.
                Case "CST0096", "CST0247"
                    ' 12/05/2022 - Nestes casos é permitido informar Filial = 0, para processar todos
                    If Trim(txNroFilial.Text) = "" Then
                        ' Blank is refused for these two codes, but "0" passes and later adds no
                        ' filial filter to the queries, so every filial of the company is read.
                        MsgBox6("Informe um número de Filial a processar, caso seja informado 0 irá processar todas as Filiais da Empresa", vbCritical, "Crítica")
                        txNroFilial.SetFocus()
                        Me.SSTab1.Tab = 3
                        Exit Sub
                    End If
                Case Else
                    If (P_CstGlb <> "CST0057") Then
                        ' Example: "abc" fails IsNumeric6 and "0" gives Val 0, so both stop the
                        ' run. "3" passes. CST0057 skips the check, so a blank field gives filial
                        ' 0.
                        If Not IsNumeric6(txNroFilial.Text) Or Val(txNroFilial.Text) = 0 Then
                            MsgBox6("Informe a filial a processar!", vbCritical, "Crítica")
                            txNroFilial.SetFocus()
                            Me.SSTab1.Tab = 3
                            Exit Sub
                        End If
                    End If
            End Select
            '28/05/2020 - Para obter a Filial para o Código da Mão de Obra - CST0061
            iFilialProc = Val(txNroFilial.Text & "")
        End If

        ' Exibe cursor de progresso
        Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        ' lsDtCompet holds the year in its first four characters and the month in its last two.
        ' Example: "202403" gives 2024 and 3.
        lAno = CInt(Strings.Left(lsDtCompet, 4))
        ' The month is read from the last two characters. Example: "202411" gives lAno 2024 and
        ' iMes 11.
        iMes = CInt(Strings.Right(lsDtCompet, 2))

        ' Example: month 3 of 2024 gives "01/03/2024". dtFim uses the last day from
        ' CR_fUltimoDiaMes.
        dtInicio = Format6("01/" & Format6(iMes, "0#", 0, 0) & "/" & lAno, "dd/mm/yyyy", 0, 0)
        ' 23/11/2012 - Obtém Último Dia do Mês da Competência
        iUltDiaMes = oLib.CR_fUltimoDiaMes(iMes, lAno)
        ' Example: month 2 of 2024, with 29 returned by CR_fUltimoDiaMes, gives "29/02/2024". The
        ' day comes from the library, not from a calendar computed here.
        dtFim = Format6(iUltDiaMes & "/" & Format6(iMes, "0#", 0, 0) & "/" & lAno, "dd/mm/yyyy", 0, 0)

        ' calcula o último dia do mês anterior (compet_ant) da contabilización
        '
        iMes = iMes - 1
        ' The month is stepped back by one with a wrap into the previous year. Example: month 1 of
        ' 2025 becomes month 12 of 2024.
        If iMes < 1 Then
            iMes = 12
            lAno = lAno - 1
        End If
        ' compet_ant is an integer in the form yyyymm, not a date. Example: competence "202401"
        ' gives 202312.
        compet_ant = CInt(CStr(lAno) & Format6(iMes, "0#", 0, 0))

        ' Direct generation posts to the main plan. Report modes switch below to the auxiliary
        ' plan built by fGeraEstrAux. All later reads and writes use vrTpPlanoUtl.
        vrTpPlanoUtl = vrTpPlano

        ' 08/04/2013 acertos
        If opGeracao(0).Value = False Then
            ' fGeraEstrAux prepares the auxiliary plan for report modes. Its -1 result restores
            ' the pointer and stops the run before any work table is cleared.
            iResp = fGeraEstrAux()
            If iResp = -1 Then
                Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                Exit Sub
            End If

            ' From here on, every account lookup, work-table group and entry uses vrTpPlanoUtl.
            ' Changing this line changes the plan posted to in report modes.
            vrTpPlanoUtl = vrTpPlanoAux
        End If

        ' carregamento das variáveis de máscara de edição da conta e centro de custo
        '
        iResp = oModObj.CR_fGetMascEdicao(16, "global", wMaskCta, sMaskEdCC)
        ' A result above 0 means no edit mask was found, and the run stops.
        If iResp > 0 Then
            ' A result above 0 for code 16 stops with a direct text, and for code 10 below with
            ' message 36. The hourglass set earlier is left as it is on these exits.
            MsgBox6("Não há máscara de edição para a Conta Contábil Mestra!", _
                    vbCritical, "Crítica")
            Exit Sub
        End If

        ' Code 10 asks for the cost-center mask. Like the account mask, it only feeds the report
        ' formulas.
        iResp = oModObj.CR_fGetMascEdicao(10, "global", wMaskCCusto, sMaskEdCCAux)
        ' Any value above 0 aborts, so 0 is the success result of CR_fGetMascEdicao.
        If iResp > 0 Then
            iResp = oErr.CR_Msg(36, vbInformation, "Crítica")
            Exit Sub
        End If

        ' monta a máscara efetivamente utilizada na edição
        '

        ' máscara da conta mestra
        '
        For i = 1 To 30
            ' Up to 30 characters are read, stopping at the first space. "@" becomes "X", "\" is
            ' dropped and any other character is copied. Example: "@@.@@\-@" gives "XX.XX-X". Mid
            ' past the end returns "", which falls into the copy branch and adds nothing.
            Select Case Mid(sMaskEdCC, i, 1)
                Case " "
                    Exit For
                Case "@"
                    sMaskCta = sMaskCta & "X"
                Case "\"
                Case Else
                    sMaskCta = sMaskCta & Mid(sMaskEdCC, i, 1)
            End Select
        Next i

        ' máscara do centro de custo
        '
        For i = 1 To 30
            ' Same conversion for the cost-center mask. Example: "@@@-@@" gives "XXX-XX".
            Select Case Mid(sMaskEdCCAux, i, 1)
                Case " "
                    Exit For
                Case "@"
                    sMaskCCusto = sMaskCCusto & "X"
                Case "\"
                Case Else
                    sMaskCCusto = sMaskCCusto & Mid(sMaskEdCCAux, i, 1)
            End Select
        Next i

        ' carrega o vetor de contas estruturais
        '
        iResp = fCargaCtaEstr()
        ' fCargaCtaEstr runs once, before the company loop, so every company uses the same
        ' structural account definitions. A result of -1 restores the pointer and stops.
        If iResp = -1 Then
            Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If

        ' ---
        ' processamento da contabilização
        ' ---

        iCtEmpProc = 0
        ' One pass per company in vEmpresaProc. The exit test is at the bottom, which is valid
        ' here because at least one selected sheet, and so one company, exists.
        Do
            ' iCtEmpProc is increased before use, so the first pass reads vEmpresaProc(1) and
            ' index 0 is never processed.
            iCtEmpProc = iCtEmpProc + 1
            ' sCodEmpresaProc is the company used in every WHERE clause, delete and save of this
            ' pass.
            sCodEmpresaProc = vEmpresaProc(iCtEmpProc)
            ' oCtTrab and oLcCont are shared objects reused for every row of every company. Any
            ' field that a branch below does not set keeps the value from an earlier row.
            oCtTrab.CodEmpresa = sCodEmpresaProc
            ' zera a tabela CONTABIL_TRAB relativa à empresa
            '
            If opContbl(2).Value = False And opGeracao(0).Value = True Then
                ' The plain CONTABIL_TRAB table is used unless the company runs a project split or
                ' contabilization type 2. The save calls after each row and the FROM clause of
                ' phase two repeat this choice of table, so the three places must change together.
                If P_CstGlb = "CST0004" Or CT_TipoContabilização = 2 _
                    Or CT_TipoRateioProjeto <> 0 Then
                    oCtTrab.ExcluiProjAtiv()
                Else
                    oCtTrab.Exclui()
                End If
            Else
                ' Report modes always clear the plain table, since their rows are saved with
                ' Salva.
                If opGeracao(0).Value = False Then
                    oCtTrab.Exclui()
                Else
                    ' With opContbl(2) and direct generation, only a project split type of 0 with
                    ' a type other than 2 keeps the plain table.
                    If CT_TipoRateioProjeto = 0 And CT_TipoContabilização <> 2 Then
                        oCtTrab.Exclui()
                    Else
                        oCtTrab.ExcluiProjAtiv()
                    End If
                End If
            End If

            ' Reset per company. It is reset again whenever the person changes in the read loop.
            iPendencTransf = 0
            ' opContbl(0) reads the payroll detail, opContbl(1) reads RATEIO_LOTAC, and the last
            ' branch reads the project split tables. Each query gives one row per person, subgroup
            ' and mapped cost center, with summed VLM and VLR, ordered so that the cost centers of
            ' one group come one after another.
            If opContbl(0).Value = True Then
                ' 21/10/2014 - Para Fichafinanc (Folha) o NroFilial buscar diretamente o da Ficha
                ' Montagem da query
                sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, finCodPessoa,"
                ' grrCodGrupo and grrCodSubGrupo come from GRUPAMENTO_RUBRICA. The subgroup later
                ' selects the range of account definitions through vtCSGI and vtCSGF.
                sql = sql & " grrCodGrupo, grrCodSubGrupo,"
                ' Database class 4 gets an explicit cast to double before the factor math; other
                ' classes use the columns as they are.
                If HSIS.BDClasse = 4 Then
                    ' Each rubric value is multiplied by grrFatorMultipl and divided by
                    ' grrFatorDivisao before summing. Example: 300.00 with factor 1 over 2 adds
                    ' 150.00 to VLM.
                    sql = sql & " sum(Cast(finValorMonetario as double) * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                    sql = sql & " sum(Cast(finValorReferencia as double) * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                Else
                    ' The same expression without a cast, for the other database classes.
                    sql = sql & " sum(finValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                    sql = sql & " sum(finValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                End If
                ' MAPA_CUSTO is joined on the lotação, so the person's values repeat once for each
                ' mapped cost center, each row with its own participation. All rows of one group
                ' therefore carry the same VLM.
                sql = sql & " mapCodCentroCusto, mapParticipacao"
                ' CST0004 also returns the business line and project. These columns exist only in
                ' this payroll query.
                If P_CstGlb = "CST0004" Then
                    sql = sql & ", CodLinha, CodProjeto"
                End If
                ' The tables are listed with commas and joined in WHERE. HSIS.WithNolock is
                ' appended right after the detail table name.
                sql = sql & " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER, "

                ' 15/05/2019 - Acrescenta tabelas se CST0022 para que o rateio por CCusto do Grupo escolhido seja o CC da Ficha Financeira
                If P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
                    sql = sql & " FICHAFINANC_DETALHE" & HSIS.WithNolock & ",  MAPA_CUSTO, CST_CENTRO_CUSTO_GRUPO"
                ElseIf P_CstGlb = "CST0004" Then
                    ' CST0004 adds EMPRESA_DESCRITOR and LINHA_NEGOCIO_PROJETO to reach CodLinha
                    ' and CodProjeto for each lotação and cost center.
                    sql = sql & " FICHAFINANC_DETALHE" & HSIS.WithNolock & ", MAPA_CUSTO, EMPRESA_DESCRITOR, LINHA_NEGOCIO_PROJETO"

                Else
                    ' Default tables: header, detail and cost map, with no extra filter tables.
                    sql = sql & " FICHAFINANC_DETALHE" & HSIS.WithNolock & ", MAPA_CUSTO"
                End If

                ' Rubric groupings are read under company P_EmpRubrica and the cost map under
                ' P_EmpLotac. Both may differ from the company being processed, which only filters
                ' the payroll header.
                sql = sql & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo
                ' The company and cost-map filters are written as quoted literals. vrCodGrupo is
                ' written unquoted, as a number.
                sql = sql & " AND fihCodEmpresa='" & sCodEmpresaProc & "'" _
                    & " AND mapCodEmpresa='" & P_EmpLotac & "'"

                ' Header and detail are joined on person, competence, sheet type, secondary type,
                ' start date and characteristic, so that each detail line belongs to exactly one
                ' header.
                sql = sql & " AND fihCodPessoa = finCodPessoa"
                sql = sql & " AND fihDataCompet = finDataCompet"
                sql = sql & " AND fihTipoFolha = finTipoFolha"
                sql = sql & " AND fihTipoFolhaSecund = finTipoFolhaSecund"
                sql = sql & " AND fihDtInicVigencia = finDtInicVigencia"
                sql = sql & " AND fihCaracFolha = finCaracFolha"
                sql = sql & " AND grrCodigoRubrica = finCodigoRubrica"
                ' grrReferValor = 1 keeps only groupings flagged with 1.
                sql = sql & " AND fihCodLotacao = mapCodLotacao AND grrReferValor = 1"

                ' 14/05/2019 - Relaciona CST_CENTRO_CUSTO_GRUPO se P_CstGlb = "CST0022"
                If P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
                    ' Links the mapped cost center to the typed group under company P_EmpCCusto.
                    sql = sql & " AND mapCodCentroCusto = cstccuCodCentroCusto"
                    sql = sql & " AND cstccuCodEmpresa = '" & P_EmpCCusto & "'"
                    ' Quotes are doubled so the typed group cannot break the literal.
                    sql = sql & " AND cstccuGrupo = '" & Replace(txGrupo.Text, "'", "''") & "'"
                ElseIf P_CstGlb = "CST0004" Then
                    ' The CST0004 join conditions tie the project line to the company descriptor,
                    ' the lotação, the cost center and the processed company.
                    sql = sql & " AND fihCodEmpresa=dcrCodEmpresa"
                    sql = sql & " AND fihCodLotacao = CodLotacao"
                    sql = sql & " AND CodEmpLotac = dcrCodEmpLotac"
                    sql = sql & " AND CodEmpCCusto = dcrCodEmpCCusto"
                    sql = sql & " AND mapCodCentroCusto = CodCentroCusto"
                    sql = sql & " AND CodEmpLinha = dcrCodEmpCCusto"
                    ' The project company is the processed company, unlike the line company, which
                    ' comes from the descriptor.
                    sql = sql & " AND CodEmpProjeto = '" & sCodEmpresaProc & "'"

                End If

                ' 06/09/2012 - Global - MDO
                ' 28/05/2020 - Para obter a Filial para o Código da Mão de Obra - CST0061
                Select Case HSIS.CustomID
                    ' The filial filter applies only to these codes. Example: txNroFilial "7" adds
                    ' " AND fihNroFilial = 7".
                    Case "CST0089", "CST0096", "CST0061", "CST0073", "CST0247", "CST0057"
                        ' A blank or 0 filial means no filial filter.
                        If Val(txNroFilial.Text & "") <> 0 Then
                            ' Val of a blank or "0" field is 0, so the test above skips the filter
                            ' for both.
                            sql = sql & " AND fihNroFilial = " & Val(txNroFilial.Text & "")
                        End If
                End Select
                '
                ' Controle da data de competência
                '
                sql = sql & " AND fihDataCompet = " & llCompetencia
                '
                ' seleção do tipo de folha/secundário/vigência
                '
                iCtEmpresa = 0
                ' Sheet filter: the first sheet of this company opens "AND ((", later ones add "OR
                ' (", and the ")" after the loop closes it. Every company in vEmpresaProc came
                ' from a selected sheet, so the opening clause is always written. Sheets of type 2
                ' are matched without vigência dates.
                For iAux1 = 1 To UBound6(vtCodFolha, 1)
                    ' Sheets of other companies are skipped. vtCodEmpresa and vtCodFolha share one
                    ' index, so each sheet's data is read from the same position.
                    If vtCodEmpresa(iAux1) = sCodEmpresaProc Then
                        ' iCtEmpresa is 0 until the first sheet of this company has been written.
                        If iCtEmpresa = 0 Then
                            ' Type 2 sheets are matched on code and characteristic only. Every
                            ' other type adds both vigência dates.
                            If vtTpFol(iAux1) <> 2 Then
                                ' Example: sheet "12301", type 1 and characteristic 3 add " AND
                                ' ((fihTipoFolhaSecund = '12301' AND fihDtInicVigencia = d1 AND
                                ' fihDtFimVigencia = d2 AND fihCaracFolha = 3)", where d1 and d2
                                ' are the grid dates formatted by CR_FormatData for HSIS.BDClasse.
                                sql = sql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(iAux1) & "' " _
                                        & "AND fihDtInicVigencia = " & _
                                        oLib.CR_FormatData(vtDtInicVigencia(iAux1), HSIS.BDClasse) & " " _
                                        & "AND fihDtFimVigencia = " & _
                                        oLib.CR_FormatData(vtDtFimVigencia(iAux1), HSIS.BDClasse) & " " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                            Else
                                ' Type 2 form. Example: "12301" with characteristic 3 adds " AND
                                ' ((fihTipoFolhaSecund = '12301' AND fihCaracFolha = 3)".
                                sql = sql & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(iAux1) & "' " _
                                    & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                            End If
                            ' From here on, later sheets of this company are joined with OR inside
                            ' the same outer parenthesis.
                            iCtEmpresa = 1
                        Else
                            ' Later sheets repeat the same two forms, starting with " OR (".
                            If vtTpFol(iAux1) <> 2 Then
                                sql = sql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(iAux1) & "' " _
                                        & "AND fihDtInicVigencia = " & _
                                        oLib.CR_FormatData(vtDtInicVigencia(iAux1), HSIS.BDClasse) & " " _
                                        & "AND fihDtFimVigencia = " & _
                                        oLib.CR_FormatData(vtDtFimVigencia(iAux1), HSIS.BDClasse) & " " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                            Else
                                sql = sql & " OR (fihTipoFolhaSecund = '" & vtCodFolha(iAux1) & "' " _
                                    & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                            End If
                        End If
                    End If
                Next iAux1

                ' The closing parenthesis is added whenever the sheet arrays have entries. That
                ' matches the opening because the current company came from at least one of them.
                If UBound6(vtCodFolha, 1) > 0 Then
                    sql = sql & ")"
                End If
                ' GROUP BY lists every column that is not summed. ORDER BY uses the same columns,
                ' which keeps the mapped cost centers of one person, lotação and subgroup adjacent
                ' for the split accumulators.
                sql = sql & " GROUP BY fihCodEmpresa, fihNroFilial, fihCodLotacao,"
                sql = sql & " finCodPessoa, grrCodGrupo, grrCodSubGrupo,"
                sql = sql & " mapCodCentroCusto, mapParticipacao"
                If P_CstGlb = "CST0004" Then
                    sql = sql & ", CodLinha, CodProjeto"
                End If
                ' Rows of one person are also adjacent, so the person checks in the read loop see
                ' each person as a single run.
                sql = sql & " ORDER BY  fihCodEmpresa, fihNroFilial, fihCodLotacao, finCodPessoa,"
                sql = sql & " grrCodGrupo, grrCodSubGrupo, mapCodCentroCusto, mapParticipacao"
                If P_CstGlb = "CST0004" Then
                    sql = sql & ", CodLinha, CodProjeto"
                End If

            ElseIf opContbl(1).Value = True Then
                ' Contabilização Por Conta
                ' Montagem da query
                sql = "SELECT rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa,"
                ' Per-account mode reads filial, lotação and person straight from RATEIO_LOTAC,
                ' with no payroll header join.
                sql = sql & " grrCodGrupo, grrCodSubGrupo,"
                If HSIS.BDClasse = 4 Then
                    sql = sql & " sum(Cast(rtlValorMonetario as double) * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                    sql = sql & " sum(Cast(rtlValorReferencia as double) * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                Else
                    sql = sql & " sum(rtlValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                    sql = sql & " sum(rtlValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                End If
                ' As in the payroll query, the cost map repeats the split values for each mapped
                ' cost center.
                sql = sql & " mapCodCentroCusto, mapParticipacao"

                ' 14/05/2019 - Inclui tabela CST_CENTRO_CUSTO_GRUPO se CST0022
                If P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
                    sql = sql & " FROM GRUPAMENTO_RUBRICA, RATEIO_LOTAC, MAPA_CUSTO, CST_CENTRO_CUSTO_GRUPO"
                Else
                    sql = sql & " FROM GRUPAMENTO_RUBRICA, RATEIO_LOTAC, MAPA_CUSTO"
                End If

                ' 23/03/13
                sql = sql & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo
                ' The company filter is on rtlCodEmpresa and the cost map stays under P_EmpLotac.
                sql = sql & " AND rtlCodEmpresa='" & sCodEmpresaProc & "'" _
                    & " AND mapCodEmpresa='" & P_EmpLotac & "'"

                ' RATEIO_LOTAC is matched to the groupings by rubric code only, with no detail
                ' table.
                sql = sql & " AND grrCodigoRubrica = rtlCodigoRubrica "
                ' 06/09/2012 - Global - Centro de Resultado por Vínculo
                sql = sql & " AND rtlCodLotacao = mapCodLotacao AND grrReferValor = 1"

                ' 14/05/2019 - Se CST0022, relaciona CST_CENTRO_CUSTO_GRUPO
                If P_CstGlb = "CST0022" And txGrupo.Text <> "TODOS" Then
                    ' Same CST0022 group conditions as in the payroll query.
                    sql = sql & " AND mapCodCentroCusto = cstccuCodCentroCusto"
                    sql = sql & " AND cstccuCodEmpresa = '" & P_EmpCCusto & "'"
                    sql = sql & " AND cstccuGrupo = '" & Replace(txGrupo.Text, "'", "''") & "'"
                End If
                ' 06/09/2012 - Global - MDO
                Select Case HSIS.CustomID
                    ' Same filial filter codes as in the payroll query, applied to rtlNroFilial.
                    Case "CST0089", "CST0096", "CST0061", "CST0073", "CST0247", "CST0057"
                        If Val(txNroFilial.Text & "") <> 0 Then
                            sql = sql & " AND rtlNroFilial = " & Val(txNroFilial.Text & "")
                        End If
                End Select
                '
                ' Controle da data de competência
                '
                sql = sql & " AND rtlDataCompet = " & llCompetencia
                '
                ' seleção do tipo de folha/secundário/vigência
                '
                iCtEmpresa = 0
                ' Same sheet filter as for the payroll, on the rtl columns.
                For iAux1 = 1 To UBound6(vtCodFolha, 1)
                    ' Same per-company test, so that only this company's sheets form the clause.
                    If vtCodEmpresa(iAux1) = sCodEmpresaProc Then
                        If iCtEmpresa = 0 Then
                            If vtTpFol(iAux1) <> 2 Then
                                ' Example: "12301" of type 1 and characteristic 3 gives " AND
                                ' ((rtlTipoFolhaSecund = '12301' AND rtlDtInicVigencia =d1 AND
                                ' rtlDtFimVigencia =d2 AND rtlCaracFolha = 3)".
                                sql = sql & " AND ((rtlTipoFolhaSecund = '" & vtCodFolha(iAux1) & "'"
                                sql = sql & " AND rtlDtInicVigencia =" & _
                                        oLib.CR_FormatData(vtDtInicVigencia(iAux1), HSIS.BDClasse)
                                sql = sql & " AND rtlDtFimVigencia =" & _
                                        oLib.CR_FormatData(vtDtFimVigencia(iAux1), HSIS.BDClasse)
                                sql = sql & " AND rtlCaracFolha = " & vtCaracFolha(iAux1) & ")"
                            Else
                                sql = sql & " AND ((rtlTipoFolhaSecund = '" & vtCodFolha(iAux1) & "'"
                                sql = sql & " AND rtlCaracFolha = " & vtCaracFolha(iAux1) & ")"
                            End If
                            iCtEmpresa = 1
                        Else
                            If vtTpFol(iAux1) <> 2 Then
                                sql = sql & " OR (rtlTipoFolhaSecund = '" & vtCodFolha(iAux1) & "'"
                                sql = sql & " AND rtlDtInicVigencia =" & _
                                        oLib.CR_FormatData(vtDtInicVigencia(iAux1), HSIS.BDClasse)
                                sql = sql & " AND rtlDtFimVigencia =" & _
                                        oLib.CR_FormatData(vtDtFimVigencia(iAux1), HSIS.BDClasse)
                                sql = sql & " AND rtlCaracFolha = " & vtCaracFolha(iAux1) & ")"
                            Else
                                sql = sql & " OR (rtlTipoFolhaSecund = '" & vtCodFolha(iAux1) & "'"
                                sql = sql & " AND rtlCaracFolha = " & vtCaracFolha(iAux1) & ")"
                            End If
                        End If
                    End If
                Next iAux1
                ' Closes the parenthesis opened by the first sheet of this company.
                If UBound6(vtCodFolha, 1) > 0 Then
                    sql = sql & ")"
                End If
                ' Grouping and order match the payroll query, on the rtl columns.
                sql = sql & " GROUP BY rtlCodEmpresa, rtlNroFilial, rtlCodLotacao,"
                sql = sql & " rtlCodPessoa, grrCodGrupo, grrCodSubGrupo,"
                sql = sql & " mapCodCentroCusto, mapParticipacao"
                sql = sql & " ORDER BY  rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa,"
                sql = sql & " grrCodGrupo, grrCodSubGrupo, mapCodCentroCusto, mapParticipacao"

            Else
                ' Contabilização Por Projeto (iRateioProjeto = 0)
                If CT_TipoRateioProjeto = 0 Then
                    ' Project mode with split type 0 reads RATEIO_PROJETO. Its rows are joined to
                    ' the header on the same six keys, and the lotação stays the header's.
                    sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, fihCodPessoa,"
                    sql = sql & " grrCodGrupo, grrCodSubGrupo,"
                    If HSIS.BDClasse = 4 Then
                        sql = sql & " sum(Cast(rtpValorMonetario as double) * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                        sql = sql & " sum(Cast(rtpValorReferencia as double) * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                    Else
                        sql = sql & " sum(rtpValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                        sql = sql & " sum(rtpValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                    End If
                    ' Se Low bastaria colocar a variável daqui para baixo em sSql
                    sql = sql & " rtpCodProjeto, mapCodCentroCusto, mapParticipacao"
                    ' 19/06/2009
                    sql = sql & " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER, "
                    ' RATEIO_PROJETO adds rtpCodProjeto, which becomes part of the grouping, so
                    ' one person can give one row per project and cost center.
                    sql = sql & " RATEIO_PROJETO, MAPA_CUSTO"
                    ' 21/04/10
                    sql = sql & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo _
                        & " AND fihCodEmpresa='" & sCodEmpresaProc & "'"
                    ' The split row must match the header's person, competence, sheet type,
                    ' secondary type, start date and characteristic.
                    sql = sql & " AND fihCodPessoa = rtpCodPessoa"
                    sql = sql & " AND fihDataCompet = rtpDataCompet"
                    sql = sql & " AND fihTipoFolha = rtpTipoFolha"
                    sql = sql & " AND fihTipoFolhaSecund = rtpTipoFolhaSecund"
                    sql = sql & " AND fihDtInicVigencia = rtpDtInicVigencia"
                    sql = sql & " AND fihCaracFolha = rtpCaracFolha"
                    sql = sql & " AND rtpCodigoRubrica = grrCodigoRubrica"
                    ' The rubric value comes from the split row, rtpValorMonetario, not from the
                    ' payroll detail.
                    sql = sql & " AND fihCodLotacao = mapCodLotacao AND grrReferValor = 1"
                    ' The cost map company is set after the join conditions. Its position inside
                    ' WHERE does not change the result.
                    sql = sql & " AND mapCodEmpresa='" & P_EmpLotac & "'"
                    sql = sql & " AND fihDataCompet = " & llCompetencia
                    ' Here the sheet filter comes before the filial filter. Both are AND terms, so
                    ' the order has no effect.
                    iCtEmpresa = 0
                    ' Same sheet filter, on the fih columns joined to RATEIO_PROJETO.
                    For iAux1 = 1 To UBound6(vtCodFolha, 1)
                        If vtCodEmpresa(iAux1) = sCodEmpresaProc Then
                            If iCtEmpresa = 0 Then
                                If vtTpFol(iAux1) <> 2 Then
                                    sql = sql & " AND ((fihTipoFolhaSecund = '" _
                                        & vtCodFolha(iAux1) & "' AND fihDtInicVigencia = " _
                                        & oLib.CR_FormatData(vtDtInicVigencia(iAux1),
                                                             HSIS.BDClasse) _
                                        & " AND fihDtFimVigencia = " _
                                        & oLib.CR_FormatData(vtDtFimVigencia(iAux1), HSIS.BDClasse) & " " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                                Else
                                    sql = sql & " AND ((fihTipoFolhaSecund = '" _
                                        & vtCodFolha(iAux1) & "' " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                                End If
                                iCtEmpresa = 1
                            Else
                                If vtTpFol(iAux1) <> 2 Then
                                    sql = sql & " OR (fihTipoFolhaSecund = '" _
                                        & vtCodFolha(iAux1) & "' AND fihDtInicVigencia = " _
                                        & oLib.CR_FormatData(vtDtInicVigencia(iAux1),
                                                             HSIS.BDClasse) _
                                        & " AND fihDtFimVigencia = " _
                                        & oLib.CR_FormatData(vtDtFimVigencia(iAux1), HSIS.BDClasse) & " " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                                Else
                                    sql = sql & " OR (fihTipoFolhaSecund = '" _
                                        & vtCodFolha(iAux1) & "' " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                                End If
                            End If
                        End If
                    Next iAux1
                    ' Closes the sheet parenthesis before the optional filial filter is added.
                    If UBound6(vtCodFolha, 1) > 0 Then
                        sql = sql & ")"
                    End If

                    ' Same filial codes as in the payroll query, applied to fihNroFilial.
                    Select Case HSIS.CustomID
                        Case "CST0089", "CST0096", "CST0061", "CST0073", "CST0247", "CST0057"
                            '
                            ' 13/03/2015
                            If Val(txNroFilial.Text & "") <> 0 Then
                                sql = sql & " AND fihNroFilial = " & Val(txNroFilial.Text & "")
                            End If
                    End Select

                    '
                    ' Finaliza a montagem da sentença
                    sql = sql & " GROUP BY fihCodEmpresa, fihNroFilial, fihCodLotacao,"
                    ' The project is added to the grouping after the subgroup, so the project rows
                    ' of one subgroup stay together.
                    sql = sql & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
                    sql = sql & " rtpCodProjeto, mapCodCentroCusto, mapParticipacao"

                    ' ordem de processamento (primeira parte: verifica qual rubrica/valor processar 
                    ' e sua natureza sinalizada) 
                    '
                    sql = sql & " ORDER BY  fihCodEmpresa, fihNroFilial, fihCodLotacao,"
                    sql = sql & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
                    sql = sql & " rtpCodProjeto, mapCodCentroCusto, mapParticipacao"

                    ' Contabilização Por Projeto (iRateioProjeto = 1)
                Else
                    ' Project-activity mode takes the lotação from the split itself,
                    ' rtpCodLotacao, and adds rtpCodAtividade to the grouping.
                    sql = "SELECT fihCodEmpresa, fihNroFilial, rtpCodLotacao, fihCodPessoa,"
                    sql = sql & " grrCodGrupo, grrCodSubGrupo,"
                    If HSIS.BDClasse = 4 Then
                        sql = sql & " sum(Cast(rtpValorMonetario as double) * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                        sql = sql & " sum(Cast(rtpValorReferencia as double) * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                    Else
                        sql = sql & " sum(rtpValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
                        sql = sql & " sum(rtpValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
                    End If
                    ' Se Low bastaria colocar a variável daqui para baixo em sSql
                    sql = sql & " rtpCodProjeto, rtpCodAtividade, mapCodCentroCusto, mapParticipacao"
                    ' 19/06/2009
                    sql = sql & " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER, "
                    ' CENTRO_CUSTO is joined so that only mapped cost centers that exist under
                    ' P_EmpCCusto give rows.
                    sql = sql & " RATEIO_PROJETO_ATIV, MAPA_CUSTO, CENTRO_CUSTO"
                    ' 21/04/10
                    sql = sql & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo _
                        & " AND fihCodEmpresa='" & sCodEmpresaProc & "'"
                    sql = sql & " AND fihCodPessoa = rtpCodPessoa"
                    sql = sql & " AND fihDataCompet = rtpDataCompet"
                    sql = sql & " AND fihTipoFolha = rtpTipoFolha"
                    sql = sql & " AND fihTipoFolhaSecund = rtpTipoFolhaSecund"
                    sql = sql & " AND fihDtInicVigencia = rtpDtInicVigencia"
                    sql = sql & " AND fihCaracFolha = rtpCaracFolha"
                    sql = sql & " AND rtpCodigoRubrica = grrCodigoRubrica"
                    ' The cost map is joined on the split's lotação, not on the header's.
                    sql = sql & " AND rtpCodLotacao = mapCodLotacao AND grrReferValor = 1"
                    sql = sql & " AND mapCodEmpresa='" & P_EmpLotac & "'"
                    ' A mapped cost center missing from CENTRO_CUSTO removes that row, which can
                    ' leave the participations of a group below 100.
                    sql = sql & " AND mapCodCentroCusto=ccuCodCentroCusto"
                    sql = sql & " AND ccuCodEmpresa='" & P_EmpCCusto & "'"
                    ' Competence filter on the header, as in the other modes.
                    sql = sql & " AND fihDataCompet = " & llCompetencia
                    iCtEmpresa = 0
                    ' Same sheet filter, for RATEIO_PROJETO_ATIV.
                    For iAux1 = 1 To UBound6(vtCodFolha, 1)
                        If vtCodEmpresa(iAux1) = sCodEmpresaProc Then
                            If iCtEmpresa = 0 Then
                                If vtTpFol(iAux1) <> 2 Then
                                    sql = sql & " AND ((fihTipoFolhaSecund = '" _
                                        & vtCodFolha(iAux1) & "' AND fihDtInicVigencia = " _
                                        & oLib.CR_FormatData(vtDtInicVigencia(iAux1),
                                                             HSIS.BDClasse) _
                                        & " AND fihDtFimVigencia = " _
                                        & oLib.CR_FormatData(vtDtFimVigencia(iAux1), HSIS.BDClasse) & " " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"

                                Else
                                    sql = sql & " AND ((fihTipoFolhaSecund = '" _
                                        & vtCodFolha(iAux1) & "' " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                                End If
                                iCtEmpresa = 1
                            Else
                                If vtTpFol(iAux1) <> 2 Then
                                    sql = sql & " OR (fihTipoFolhaSecund = '" _
                                        & vtCodFolha(iAux1) & "' AND fihDtInicVigencia = " _
                                        & oLib.CR_FormatData(vtDtInicVigencia(iAux1),
                                                             HSIS.BDClasse) _
                                        & " AND fihDtFimVigencia = " _
                                        & oLib.CR_FormatData(vtDtFimVigencia(iAux1), HSIS.BDClasse) & " " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                                Else
                                    sql = sql & " OR (fihTipoFolhaSecund = '" _
                                        & vtCodFolha(iAux1) & "' " _
                                        & "AND fihCaracFolha = " & vtCaracFolha(iAux1) & ")"
                                End If
                            End If
                        End If
                    Next iAux1
                    If UBound6(vtCodFolha, 1) > 0 Then
                        sql = sql & ")"
                    End If
                    ' 06/09/2012 - Global - CST0089
                    Select Case HSIS.CustomID
                        ' Unlike the other modes, this list has no CST0073 and no CST0057, so
                        ' those two are never filtered by filial here.
                        Case "CST0089", "CST0096", "CST0061", "CST0247"
                            '
                            ' 13/03/2015
                            If Val(txNroFilial.Text & "") <> 0 Then
                                sql = sql & " AND fihNroFilial = " & Val(txNroFilial.Text & "")
                            End If
                    End Select
                    ' Grouping includes project and activity, so each pair gives its own row.
                    sql = sql & " GROUP BY fihCodEmpresa, fihNroFilial, rtpCodLotacao,"
                    sql = sql & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
                    sql = sql & " rtpCodProjeto, rtpCodAtividade,mapCodCentroCusto, mapParticipacao"

                    ' ordem de processamento (primeira parte: verifica qual rubrica/valor processar 
                    ' e sua natureza sinalizada) 
                    '
                    sql = sql & " ORDER BY  fihCodEmpresa, fihNroFilial, rtpCodLotacao,"
                    sql = sql & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
                    sql = sql & " rtpCodProjeto, rtpCodAtividade, mapCodCentroCusto, mapParticipacao"
                End If
            End If

            ' Reset per company. It counts definitions in phase one and accounts in phase two. A
            ' zero at the end of phase one aborts.
            iQtdRegistrosProcessados = 0
            ' Executa a SELECT
            dset = HSIS.BDConexao.Execute(sql)
            ' The bar is titled with the processed company before the first row is read.
            CR_fSetProgresso("Geração Contabilização...Empresa: " & sCodEmpresaProc, 2, "Inicializando...", "", 0)
            ' Each row is one person, subgroup and mapped cost center, with its participation.
            Do While Not dset.EOF
                ' Lê o valor monetário e o valor referência
                dAux1 = oLib.CR_fFormataValor(dset.Fields("VLM").Value)
                ' The reference value is not split by participation. It is copied whole when a
                ' definition sets Refer.
                dAux2 = oLib.CR_fFormataValor(dset.Fields("VLR").Value)

                ' Splits the row's monetary value across the cost centers of its lotação by
                ' mapParticipacao. Each share is truncated to two decimals and added to
                ' dAcumMon. The row that brings the
                ' running percentage to exactly 100 takes the remainder instead, so the shares
                ' always add back to the full value. Example: VLM 10.00 over 33.33/33.33/33.34
                ' gives 3.33, 3.33 and 10.00 - 6.66 = 3.34. The accumulators reset only on an
                ' exact 100, so the participations of one lotação must add up to exactly 100 and
                ' its rows must arrive one after another.
                If Math.Round(dTotPercent + oLib.CR_fFormataValor(dset.Fields("mapParticipacao").Value), 2) = 100 Then
                    ' A single cost center at 100 percent reaches this branch on its first row, so
                    ' it gets the full value with no truncation.
                    If dTotPercent = 0 Then

                        ' The accumulators are already 0 in this case. Setting them again keeps
                        ' the code symmetric with the remainder branch.
                        dValorRateio = dAux1
                        dTotPercent = 0
                        dAcumMon = 0
                    Else

                        ' 31/01/2023
                        ' 09/01/2023
                        dValorRateio = dAux1 - dAcumMon
                        dTotPercent = 0
                        dAcumMon = 0
                    End If
                Else
                    ' CR_fTrunca cuts the share to two decimals without rounding. Example: 1234.56
                    ' at 25 percent gives 308.64, and at 33.33 percent it gives 411.47, since
                    ' 411.478848 is cut to 411.47.
                    dValorRateio = oLib.CR_fTrunca(dAux1 * (oLib.CR_fFormataValor("" & dset.Fields("mapParticipacao").Value) / 100), 2)
                    ' The truncated share is added to the running sum that the closing row
                    ' subtracts.
                    dAcumMon = dAcumMon + dValorRateio
                    dTotPercent = dTotPercent + oLib.CR_fFormataValor("" & dset.Fields("mapParticipacao").Value)
                End If

                ' 22/10/2012 - Subgrupo contábil sem definição de conta
                If UBound6(vtCSGI, 1) < dset.Fields("grrCodSubGrupo").Value Then
                    ' Subgroup numbers above the upper bound of vtCSGI have no definitions. Rows
                    ' already saved for this company stay in the work table when the run leaves
                    ' here.
                    MsgBox6("Subgrupo contábil sem definição de conta! (" _
                            & dset.Fields("grrCodSubGrupo").Value & ")", vbCritical, "Crítica")
                    CR_sResetProgresso()
                    ' Exibe o cursor normal
                    DoEvents6()
                    ' Saida restores the pointer, and the audit line is not recorded.
                    GoTo Saida
                End If

                ' vtCSGI and vtCSGF give the first and last index of this subgroup's entries in
                ' the vt* definition arrays. Index 0 is never processed.
                For iCSG = vtCSGI(dset.Fields("grrCodSubGrupo").Value) To _
                        vtCSGF(dset.Fields("grrCodSubGrupo").Value)
                    ' Impede o tratamento do grupo Zero
                    If iCSG = 0 Then Continue For
                    ' identificação do empregado
                    '
                    If opContbl(0).Value Then
                        ' The person and filial columns differ by mode. Each name matches the
                        ' SELECT list of the query built for that mode.
                        lCodPessoaPsq = dset.Fields("finCodPessoa").Value
                        iFilialPsq = dset.Fields("fihNroFilial").Value
                    ElseIf opContbl(1).Value Then
                        ' Per-account mode reads the person and the filial from RATEIO_LOTAC.
                        lCodPessoaPsq = dset.Fields("rtlCodPessoa").Value
                        iFilialPsq = dset.Fields("rtlNroFilial").Value
                    Else
                        lCodPessoaPsq = dset.Fields("fihCodPessoa").Value
                        iFilialPsq = dset.Fields("fihNroFilial").Value
                    End If
                    ' identificação da pessoa (folha) - usado para localizar FF
                    If iNumPessoa <> lCodPessoaPsq Then
                        ' 18/07/2012
                        iPendencTransf = 0
                        ' The transfer checks run when the person changes. iNumPessoa is updated
                        ' further down, after the Continue For exits, so a definition skipped
                        ' earlier repeats this check for the same person.
                        If iCtblTransf = 1 Then
                            ' With iCtblTransf 1, fVerifTransf decides whether the person has a
                            ' pending transfer. With 2, fVerifFFTransf decides it from the payroll
                            ' records.
                            iPendencTransf = fVerifTransf()
                            If iPendencTransf = -1 Then
                                CR_sResetProgresso()
                                ' Exibe o cursor normal
                                DoEvents6()
                                GoTo Saida
                            End If
                        ElseIf iCtblTransf = 2 Then
                            ' A result of -1 stops the run the same way as in mode 1.
                            iPendencTransf = fVerifFFTransf()
                            If iPendencTransf = -1 Then
                                CR_sResetProgresso()
                                ' Exibe o cursor normal
                                DoEvents6()
                                GoTo Saida
                            End If
                        End If
                    End If

                    ' Verifica iCtblTransf 1 para processar ou não o grupamento Transferência de Funcionários / 28/06/2012
                    sCodGrupamento = UCase(Trim(vtCodGrupamento(iCSG)))
                    ' Rules by iCtblTransf. With 0, every grupamento is processed. With 1, "PA" is
                    ' redirected to the generator filial/lotação when the person has a pending
                    ' transfer. With 2 and no pending transfer, "P", "PA" and "PDC" are skipped.
                    ' With 2 and a pending transfer, "PDD" is skipped and "PA" is redirected.
                    If iCtblTransf = 0 Then
                        ' Não faz tratamento 
                        bPodeProc = True
                    ElseIf iCtblTransf = 1 Then
                        ' Contabiliza mas Não contabiliza transferência dos funcionários
                        If iPendencTransf = 0 Or sCodGrupamento <> "PA" Then
                            ' In mode 1 only "PA" with a pending transfer is redirected. Every
                            ' other grupamento is processed normally.
                            bPodeProc = True
                        Else
                            bPodeProc = False
                        End If
                    ElseIf iCtblTransf = 2 Then
                        ' Contabiliza, não contabiliza transferência e soma principal com as transferências do grupamento A
                        If iPendencTransf = 0 Then
                            ' In mode 2 without a pending transfer, these three grupamentos
                            ' produce no row and are not counted.
                            If sCodGrupamento = "P" Or sCodGrupamento = "PA" _
                                Or sCodGrupamento = "PDC" Then
                                ' Não vai contabilizar pois está somando o principal "P" e o Grupamento "A" do principal
                                Continue For
                            Else
                                bPodeProc = True
                            End If
                        Else
                            If sCodGrupamento = "PDD" Then
                                ' Não vai contabilizar pois está subtraindo o grupamento "DC" das transferências
                                Continue For
                            Else
                                If sCodGrupamento <> "PA" Then
                                    bPodeProc = True
                                Else
                                    bPodeProc = False
                                End If
                            End If

                        End If
                    Else
                        bPodeProc = True
                    End If
                    '
                    ' 05/11/2012
                    oCtTrab.CodEmpresa = sCodEmpresaProc

                    ' objeto que guardará o registro
                    '
                    ' 09/07/2012 - Verifica iCtblTransf 1 para processar ou não o grupamento Transferência de Funcionários / 28/06/2012
                    If bPodeProc = True Then
                        ' For the payroll and per-account modes, the filial and lotação come from
                        ' the fih or rtl columns of the row.
                        If opContbl(0).Value = True Or opContbl(1).Value = True Then
                            ' For CST0033, CST0006 and CST0112 the filial comes from branch
                            ' parameter 1006 of the row's filial. An empty parameter aborts the
                            ' run. Rows whose parameter differs from the filial typed in
                            ' iFilialProc are skipped.
                            If P_CstGlb = "CST0033" Or P_CstGlb = "CST0006" Or P_CstGlb = "CST0112" Then
                                ' The branch parameter is looked up with the filial column of the
                                ' current mode.
                                If opContbl(0).Value = True Then
                                    ' CR_fGetParamGEF is called with 2, the company, the row's
                                    ' filial and parameter 1006. Its return value is not checked.
                                    ' Only the text in sTpParam decides below.
                                    iResp = oFAD.CR_fGetParamGEF(2, sCodEmpresaProc, dset.Fields("fihNroFilial").Value, 1006, sTpParam)
                                Else
                                    iResp = oFAD.CR_fGetParamGEF(2, sCodEmpresaProc, dset.Fields("rtlNroFilial").Value, 1006, sTpParam)
                                End If
                                ' sTpParam keeps the value of the previous call when nothing new
                                ' is written. Only an empty text stops the run.
                                If Trim(sTpParam) = "" Then
                                    If opContbl(0).Value = True Then
                                        MsgBox6("Parâmetro de Filial 1006 vazio! Filial (" _
                                                        & dset.Fields("fihNroFilial").Value & ")", _
                                                                        vbCritical, "Crítica")
                                    Else
                                        MsgBox6("Parâmetro de Filial 1006 vazio! Filial (" _
                                                        & dset.Fields("rtlNroFilial").Value & ")", _
                                                                        vbCritical, "Crítica")
                                    End If

                                    CR_sResetProgresso()
                                    ' Exibe o cursor normal
                                    DoEvents6()
                                    GoTo Saida
                                End If
                                ' The filial stored is the parameter, not the filial of the row.
                                ' Example: row filial 4 with parameter "3" is stored as 3, and it
                                ' is kept only when 3 was typed as the filial.
                                oCtTrab.NroFilial = sTpParam
                                ' 07/02/2013 Se o atributo do lançamento não for igual à Filial Geradora não processa o registro
                                If oCtTrab.NroFilial <> iFilialProc Then
                                    Continue For
                                End If
                            Else
                                ' Codes other than the three above keep the row's own filial.
                                If opContbl(0).Value = True Then
                                    oCtTrab.NroFilial = dset.Fields("fihNroFilial").Value
                                Else
                                    oCtTrab.NroFilial = dset.Fields("rtlNroFilial").Value
                                End If
                            End If

                            ' CST0041 with CheckGeraCUS checked: user field 157 of the person,
                            ' when present, replaces both lotação and cost center.
                            If P_CstGlb = "CST0041" And CheckGeraCUS.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then
                                ' 28/10/2019 - Tenant e Unidade (Tipo Lotação)
                                sNomeCampoAux = ""
                                ' sNomeCampoAux is cleared before the call, so a person without
                                ' field 157 does not inherit the previous person's value.
                                iResp = oModObj.CR_fGetCampoUsuario(lCodPessoaPsq, 157, sNomeCampoAux)
                                ' When present, the field value replaces both lotação and cost
                                ' center. Example: field "T01" gives CodLotacao "T01" and
                                ' CodCentroCusto "T01".
                                If sNomeCampoAux <> "" Then
                                    oCtTrab.CodLotacao = sNomeCampoAux
                                    oCtTrab.CodCentroCusto = sNomeCampoAux
                                Else
                                    If opContbl(0).Value Then
                                        oCtTrab.CodLotacao = dset.Fields("fihCodLotacao").Value
                                    Else
                                        oCtTrab.CodLotacao = dset.Fields("rtlCodLotacao").Value
                                    End If
                                    oCtTrab.CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
                                End If
                            Else
                                ' For CST0004 code 27, the lotação holds the business line. Phase
                                ' two copies cttCodlotacao into AtividadeProjeto for code 27.
                                If (P_CstGlb = "CST0004" And vtCaractOrganiz(iCSG) = 27) Then
                                    ' CodLinha and CodProjeto are selected only by the CST0004
                                    ' payroll query.
                                    oCtTrab.CodLotacao = dset.Fields("CodLinha").Value
                                    oCtTrab.CodProjeto = dset.Fields("CodProjeto").Value
                                Else
                                    If opContbl(0).Value Then
                                        oCtTrab.CodLotacao = dset.Fields("fihCodLotacao").Value
                                    Else
                                        oCtTrab.CodLotacao = dset.Fields("rtlCodLotacao").Value
                                    End If
                                    ' The 17-X text marks "no project" and "no activity". Phase
                                    ' two turns it back into "" when it builds the entry.
                                    oCtTrab.CodProjeto = "XXXXXXXXXXXXXXXXX"
                                    oCtTrab.CodAtividade = "XXXXXXXXXXXXXXXXX"
                                End If
                                ' The mapped cost center is set for every definition of this
                                ' branch, after the lotação choice.
                                oCtTrab.CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
                            End If
                        ElseIf opContbl(1).Value = True Then
                            ' Per-account fields come straight from RATEIO_LOTAC and MAPA_CUSTO.
                            oCtTrab.NroFilial = dset.Fields("rtlNroFilial").Value
                            oCtTrab.CodLotacao = dset.Fields("rtlCodLotacao").Value
                            oCtTrab.CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
                        ElseIf CT_TipoRateioProjeto = 0 Or opGeracao(3).Value = True Then
                            ' Project modes take the filial from the payroll header. The lotação
                            ' comes from the project split only when the split type is not 0.
                            oCtTrab.NroFilial = dset.Fields("fihNroFilial").Value
                            ' 13/02/13
                            If CT_TipoRateioProjeto <> 0 Then
                                ' rtpCodLotacao exists only in the project-activity query, which
                                ' is used when the split type is not 0.
                                oCtTrab.CodLotacao = dset.Fields("rtpCodLotacao").Value
                            Else
                                ' 14/10/14
                                oCtTrab.CodLotacao = dset.Fields("fihCodLotacao").Value
                            End If
                            '
                            If vtCaractOrganiz(iCSG) = 19 Or vtCaractOrganiz(iCSG) = 20 _
                                Or vtCaractOrganiz(iCSG) = 22 Then
                                ' Codes 19, 20 and 22 store the project in the cost-center field,
                                ' so the cost-center values that phase two reads for these codes
                                ' are project codes.
                                oCtTrab.CodCentroCusto = dset.Fields("rtpCodProjeto").Value
                                If CT_TipoRateioProjeto <> 0 Or opGeracao(3).Value Then
                                    ' The 17-X placeholder project means "no project". In these
                                    ' modes, such a row is moved to filial 0.
                                    If dset.Fields("rtpCodProjeto").Value = "XXXXXXXXXXXXXXXXX" Then
                                        oCtTrab.NroFilial = 0
                                    End If
                                End If
                            ElseIf vtCaractOrganiz(iCSG) = 23 Then
                                ' Code 23 swaps fields: the project goes into the cost center and
                                ' the mapped cost center into the lotação. Phase two groups code
                                ' 23 by both and sends cttCodlotacao to the credit center.
                                oCtTrab.CodCentroCusto = dset.Fields("rtpCodProjeto").Value
                                ' Code 23 keeps both values. Phase two reads cttCodlotacao for the
                                ' credit center and cttCodCentroCusto for the debit center.
                                oCtTrab.CodLotacao = dset.Fields("mapCodCentroCusto").Value
                            Else
                                ' Any other code keeps the mapped cost center.
                                oCtTrab.CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
                            End If
                        Else
                            ' Project-activity split outside generation option 3: all
                            ' organisational fields come from the activity query.
                            oCtTrab.NroFilial = dset.Fields("fihNroFilial").Value
                            ' 13/02/13
                            oCtTrab.CodLotacao = dset.Fields("rtpCodLotacao").Value 'ex: rtpCodLotacao
                            oCtTrab.CodCentroCusto = dset.Fields("mapCodCentroCusto").Value     'ex: Projetos rtpCodProjeto
                            oCtTrab.CodProjeto = dset.Fields("rtpCodProjeto").Value 'ex: Projetos READ Only
                            oCtTrab.CodAtividade = dset.Fields("rtpCodAtividade").Value 'ex: Projetos READ Only
                        End If
                    Else
                        ' Rows with bPodeProc False are not dropped. They are posted to
                        ' iNroFilialGer and sCodLotacGer. The cost center is sCodCCustoGer when it
                        ' is set, otherwise the mapped cost center. Project and activity are the
                        ' ones the branch above gives the mode. Amount, history and save still
                        ' run for them below.
                        oCtTrab.NroFilial = iNroFilialGer
                        ' The CST0004 code 27 redirect keeps the business line and project, as in
                        ' the normal path.
                        If P_CstGlb = "CST0004" And vtCaractOrganiz(iCSG) = 27 Then
                            oCtTrab.CodLotacao = dset.Fields("CodLinha").Value
                            oCtTrab.CodProjeto = dset.Fields("CodProjeto").Value
                        Else
                            ' Redirected rows use the generator lotação sCodLotacGer instead of
                            ' the row's lotação.
                            oCtTrab.CodLotacao = sCodLotacGer
                            If opContbl(2).Value = False And Not (P_CstGlb = "CST0041" And CheckGeraCUS.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked) Then
                                oCtTrab.CodProjeto = "XXXXXXXXXXXXXXXXX"
                                oCtTrab.CodAtividade = "XXXXXXXXXXXXXXXXX"
                            ElseIf opContbl(2).Value And CT_TipoRateioProjeto <> 0 And opGeracao(3).Value = False Then
                                ' With a project-activity split, the redirected row keeps its own
                                ' project and activity.
                                oCtTrab.CodProjeto = dset.Fields("rtpCodProjeto").Value
                                oCtTrab.CodAtividade = dset.Fields("rtpCodAtividade").Value
                            End If
                        End If
                        If sCodCCustoGer = "" Then
                            oCtTrab.CodCentroCusto = dset.Fields("mapCodCentroCusto").Value  'ex: rtpCodProjeto
                        Else
                            oCtTrab.CodCentroCusto = sCodCCustoGer
                        End If

                    End If

                    ' montagem dos outros dados a partir de alteracao de conta
                    '
                    If HSIS.CustomID <> "CST0081" And HSIS.CustomID <> "CST0041" Then
                        ' A result center on the account definition overrides the cost center
                        ' chosen above for every code except CST0081 and CST0041. Example: a
                        ' definition with "R1" sends every row of that definition to cost center
                        ' "R1".
                        If Trim(vtCodCentroResultado(iCSG)) <> "" Then
                            oCtTrab.CodCentroCusto = Trim(vtCodCentroResultado(iCSG))
                        End If
                    End If

                    ' 19/09/2019
                    If P_CstGlb = "CST0041" And Trim(txGrupo.Text) <> "" Then
                        ' wMaskCCustoEstrut is used as a cache key here, so the result is looked
                        ' up only when the cost center changes.
                        If dset.Fields("mapCodCentroCusto").Value <> wMaskCCustoEstrut Then
                            ' CR_fGetCResultado maps the cost center to its result center under
                            ' company P_EmpCCusto.
                            sCodCentroResult = oModObj.CR_fGetCResultado(P_EmpCCusto, dset.Fields("mapCodCentroCusto").Value)
                            wMaskCCustoEstrut = "" & dset.Fields("mapCodCentroCusto").Value
                        End If

                        ' Rows whose center belongs to the typed group keep definitions with no
                        ' result center or with that same center. Rows of other centers keep only
                        ' definitions whose result center is the typed group.
                        If sCodCentroResult = txGrupo.Text Then
                            ' Verifica se o Cód Centro de Resultado da vtCodCentroResultado(iCSG) está na janela flutua
                            If Trim(vtCodCentroResultado(iCSG)) <> "" And _
                                Trim(vtCodCentroResultado(iCSG)) <> sCodCentroResult Then
                                Continue For
                            End If
                        Else
                            If Trim(vtCodCentroResultado(iCSG)) = "" Then
                                ' Cód do Centro de Resultado do Centro de Custos é o mesmo que o 
                                ' Centro de Resultado do Grupamento da Folha Financ
                                Continue For
                            ElseIf Trim(vtCodCentroResultado(iCSG)) <> txGrupo.Text Then
                                ' Cód do Centro de Resultado do Centro de Custos está na janela flutua
                                Continue For
                            End If
                        End If
                    End If
                    '
                    oCtTrab.CodPessoa = lCodPessoaPsq
                    ' Group and subgroup are copied as returned by the query.
                    oCtTrab.CodGrupo = dset.Fields("grrCodGrupo").Value
                    oCtTrab.CodSubGrupo = dset.Fields("grrCodSubGrupo").Value
                    ' An empty master account on a definition stops the whole run, not only this
                    ' row.
                    If Trim(vtCodContaEstrutMestra(iCSG)) = "" Then
                        MsgBox6("Subgrupo contábil sem conta definida! (" & _
                               oCtTrab.CodSubGrupo & ")", vbCritical, "Crítica")
                        CR_sResetProgresso()
                        ' Exibe o cursor normal
                        DoEvents6()
                        GoTo Saida
                    Else
                        ' The master account ties this work row to the phase-two account that will
                        ' sum it.
                        oCtTrab.CodContaEstrutMestra = vtCodContaEstrutMestra(iCSG)
                        ' 06/09/2012 - Global - MDO
                        If lCodPessoaPsq <> iNumPessoa Then
                            ' 17/05/2019 - Global - Controle de Efetivo de Empregados
                            If P_CstGlb <> "CST0004" Then    ' P_CstGlb = "CST0004" É TRATADO NA ROTINA fCtblCtrlEferivEFolha44
                                ' For CST0004 the five person fields are cleared instead.
                                ' Otherwise they hold what fPsqFF leaves in them. iRet keeps its
                                ' value across definitions, so the -1 test below also applies to
                                ' later definitions of the same person.
                                iRet = fPsqFF(lCodPessoaPsq)
                            Else

                                ' 17/05/2019 - Global - Controle de Efetivo de Empregados
                                sTipoSalario = ""
                                ' Clearing these shared fields makes CST0004 rows carry empty
                                ' person characteristics.
                                sCodRecebimento = ""
                                sTipoPessoa = ""
                                sCodMaoObra = ""
                                sCodTime = ""

                            End If

                            ' Registra pessoa lida para manter posição na ficha financeira
                            iNumPessoa = lCodPessoaPsq
                        End If

                        ' A -1 from fPsqFF stops the run. Work rows already saved remain.
                        If iRet = -1 Then
                            CR_sResetProgresso()
                            ' Exibe o cursor normal
                            DoEvents6()
                            GoTo Saida
                        End If
                        ' 06/09/2012 - Global - MDO
                        oCtTrab.TipoSalar = sTipoSalario
                        ' These shared fields become the characteristics that phase two filters
                        ' and groups by when the account's cstIdCaracFunc flags are 1.
                        oCtTrab.CodReceb = sCodRecebimento
                        oCtTrab.TipoPessoa = sTipoPessoa
                        oCtTrab.CodMaoObra = sCodMaoObra

                        ' In per-account mode, CST0170 takes the mão de obra from the lotação when
                        ' one is found.
                        If opContbl(1).Value = True Then
                            ' This override applies only to per-account mode and code CST0170.
                            If HSIS.CustomID = "CST0170" Then
                                ' The mão de obra is looked up by the row's lotação under
                                ' P_EmpLotac. An empty result keeps the person's code.
                                iResp = oModObj.CR_fGetMDOPessoa(P_EmpLotac, oCtTrab.CodLotacao, sCodMDO_V, sCodMDO2_V)
                                If Trim(sCodMDO_V) <> "" Then oCtTrab.CodMaoObra = sCodMDO_V
                            End If
                        End If
                        ' 17/05/2019 - Global - Controle de Efetivo de Empregados
                        oCtTrab.CodTime = sCodTime

                        ' Second split: the cost-center share is divided across the subgroup's
                        ' account definitions by vtPercentual, with the same remainder rule.
                        ' Truncated shares accumulate in dTotValor, and the definition that makes
                        ' dAcumPerc exactly 100 gets dValorRateio minus that sum. Example: 10.01
                        ' at 60/40 gives 6.00 and then 10.01 - 6.00 = 4.01. A definition left by
                        ' Continue For never adds its percentage, so the remainder step fires only
                        ' when the definitions that get this far reach exactly 100.
                        If dAcumPerc + vtPercentual(iCSG) = 100 Then
                            ' The second split is compared with 100 without rounding, unlike the
                            ' first split, which rounds the sum to two decimals.
                            If dAcumPerc = 0 Then
                                oCtTrab.Valor = dValorRateio
                                dAcumPerc = 0
                                dTotValor = 0
                            Else
                                oCtTrab.Valor = dValorRateio - dTotValor
                                dAcumPerc = 0
                                dTotValor = 0
                            End If
                        Else
                            ' Example: 1000.00 at 33.33 percent gives 333.30. The value is passed
                            ' as text to CR_fTrunca.
                            oCtTrab.Valor = oLib.CR_fTrunca("" & (dValorRateio * (vtPercentual(iCSG) / 100)), 2)
                            dTotValor = dTotValor + oCtTrab.Valor
                            dAcumPerc = dAcumPerc + vtPercentual(iCSG)
                        End If

                        ' A = PRINCIPAL, PA = ABONO ADIANT
                        ' 28/12/2021 - Duplicação de valor no Referência
                        If UCase(Trim(vtCodGrupamento(iCSG))) = "PA" Or UCase(Trim(vtCodGrupamento(iCSG))) = "P" Then
                            ' Only grupamentos "P" and "PA" set Refer here. A definition of
                            ' another grupamento saves whatever Refer the shared object already
                            ' holds.
                            oCtTrab.Refer = dAux2
                        End If

                        ' 18/09/2023
                        Select Case HSIS.CustomID
                            ' CST0075 sets the reference amount for every grupamento.
                            Case "CST0075"
                                ' For CST0075 every grupamento gets the whole reference value of
                                ' the row.
                                oCtTrab.Refer = dAux2
                        End Select

                        ' salva a tabela 
                        If opContbl(2).Value = True Then
                            ' VB And binds tighter than Or, so this reads (CT_TipoRateioProjeto =
                            ' 0 And CT_TipoContabilização <> 2) Or opGeracao(0).Value = False.
                            If CT_TipoRateioProjeto = 0 And CT_TipoContabilização <> 2 Or opGeracao(0).Value = False Then
                                ' TipoRateio is 1 for project mode on the plain table, 2 for the
                                ' project-activity table and 0 otherwise.
                                oCtTrab.TipoRateio = 1
                                ' Argument 1 saves the current row. The same table choice is used
                                ' once more after the read loop, with argument 9.
                                oCtTrab.Salva(1)
                            Else
                                oCtTrab.TipoRateio = 2
                                ' The project-activity table receives the row when the split type
                                ' is not 0 in direct generation.
                                oCtTrab.SalvaProjAtiv(1)
                            End If
                        Else
                            If opGeracao(0).Value = False Then
                                ' Report modes use the plain table with TipoRateio 0.
                                oCtTrab.TipoRateio = 0
                                oCtTrab.Salva(1)
                            Else
                                ' The test uses HSIS.CustomID here, while the delete above and the
                                ' phase-two FROM clause use P_CstGlb.
                                If HSIS.CustomID = "CST0004" Or CT_TipoContabilização = 2 _
                                Or CT_TipoRateioProjeto <> 0 Then
                                    oCtTrab.TipoRateio = 2
                                    oCtTrab.SalvaProjAtiv(1)
                                Else
                                    oCtTrab.TipoRateio = 0
                                    oCtTrab.Salva(1)
                                End If
                            End If
                        End If
                    End If

                    ' Counts each definition that gets this far; Continue For skips the count.
                    ' Zero at the end of a company aborts the run.
                    iQtdRegistrosProcessados = iQtdRegistrosProcessados + 1
                    ' The progress bar is refreshed only every 100 records to limit screen
                    ' updates.
                    If iQtdRegistrosProcessados Mod 100 = 0 Then
                        ' Example: the 300th counted definition shows "Fase 1/2 - Registro:300".
                        CR_fSetProgresso("Geração Contabilização...Empresa: " & sCodEmpresaProc, 1, "Processando...(Previsão Total Reg.: Nro.Colab * Nro.Subgrupos)", "Fase 1/2 - Registro:" & CStr(iQtdRegistrosProcessados), 100)
                    End If

                Next iCSG

                ' próximo registro
                '
                dset.MoveNext()
                ' DoEvents6 lets pending window events run between rows, so the form stays
                ' responsive during long reads.
                DoEvents6()

            Loop    ' End Do While Not dset.EOF

            ' salva o restante do que foi acumulado
            If opContbl(2).Value = True Then
                ' The closing call repeats the per-row table choice with argument 9, once per
                ' company.
                If CT_TipoRateioProjeto = 0 And CT_TipoContabilização <> 2 Or opGeracao(0).Value = False Then
                    oCtTrab.TipoRateio = 1
                    oCtTrab.Salva(9)
                Else
                    oCtTrab.TipoRateio = 2
                    oCtTrab.SalvaProjAtiv(9)
                End If
            Else
                ' Report modes finish on the plain table.
                If opGeracao(0).Value = False Then
                    oCtTrab.TipoRateio = 0
                    oCtTrab.Salva(9)
                Else
                    If HSIS.CustomID = "CST0004" Or CT_TipoContabilização = 2 _
                    Or CT_TipoRateioProjeto <> 0 Then
                        oCtTrab.TipoRateio = 2
                        oCtTrab.SalvaProjAtiv(9)
                    Else
                        oCtTrab.TipoRateio = 0
                        oCtTrab.Salva(9)
                    End If
                End If
            End If

            ' A company with no processed rows stops the whole routine. Companies already done
            ' keep their entries, and later ones in vEmpresaProc are not processed.
            If iQtdRegistrosProcessados = 0 Then
                ' Message 16. The work table of this company was cleared and stays empty, and
                ' phase two does not run for it.
                iResp = oErr.CR_Msg(16, vbCritical, "Crítica")
                Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                CR_sResetProgresso()
                ' Exibe o cursor normal
                DoEvents6()
                Exit Sub
            End If

            ' Last phase-one update, showing the final count before phase two begins.
            CR_fSetProgresso("Geração Contabilização...Empresa: " & sCodEmpresaProc, 1, "Processando...", "Fase 1/2 - Registro:" & CStr(iQtdRegistrosProcessados), 100)

            ' ----
            ' atribui os lançamentos contábeis à contas contábeis
            ' ou seja, programa o preenchimento das contas contábeis
            ' ----
            oLcCont.CodEmpresa = sCodEmpresaProc
            ' The phase-two entries are cleared with the same table conditions as the work table.
            If opContbl(2).Value = False Then
                ' The entries are cleared in the same table family that phase two will write to,
                ' so a repeated run replaces them.
                If opGeracao(0).Value = True Then
                    If P_CstGlb = "CST0004" Or CT_TipoContabilização = 2 _
                    Or CT_TipoRateioProjeto <> 0 Then
                        oLcCont.ExcluiProjAtiv()
                    Else
                        oLcCont.Exclui()
                    End If
                Else
                    oLcCont.Exclui()
                End If
            Else
                If opGeracao(0).Value = False Then
                    oLcCont.Exclui()
                Else
                    If CT_TipoRateioProjeto = 0 And CT_TipoContabilização <> 2 Then
                        oLcCont.Exclui()
                    Else
                        oLcCont.ExcluiProjAtiv()
                    End If
                End If
            End If
            ' Reset per company, so the first code 25/26 account of each company is processed.
            sRateioProjAtiv = ""

            ' sql now holds only the FROM and WHERE part, shared by the count query and the
            ' account query below.
            sql = "FROM CONTA_ESTRUTURA, CONTA_CONTABIL"
            sql = sql & " WHERE cstCodEmpresa = ccoCodEmpresa"
            sql = sql & " AND cstCodPlanoContas = ccoCodPlanoContas"
            sql = sql & " AND cstCodContaEstrutMestra = ccoCodContaEstrutMestra"

            ' 17/08/2012
            sql = sql & " AND cstCodEmpresa = '" & P_EmpPlnContbl & "'"
            ' Accounts come from company P_EmpPlnContbl and plan vrTpPlanoUtl. The next condition
            ' keeps accounts whose organisational company is "000" or the processed company.
            sql = sql & " AND cstCodPlanoContas = '" & vrTpPlanoUtl & "'"

            ' caráter orgânico da empresa
            sql = sql & " AND (ccoCaracOrgEmpresa = '000' OR ccoCaracOrgEmpresa = '" _
                    & sCodEmpresaProc & "')"

            ' corrige o erro de acesso à tabela CONTA_CONTABIL pela FOLHA2000
            iQtdRegistrosLancto = 0
            ' The accounts are counted first, only to scale the phase-two progress bar.
            sAux = "SELECT Count(*) AS C  " & sql
            ' COUNT(*) returns one row, so the field is read without an EOF test.
            dset = HSIS.BDConexao.Execute(sAux)
            ' This replaces the phase-one recordset, which is already at EOF.
            iQtdRegistrosLancto = dset.Fields("c").Value
            ' Zero accounts skip the division, and the loop below then has no rows.
            If iQtdRegistrosLancto <> 0 Then
                ' Progress step per account. Example: 250 accounts give 0.4 percent each. With a
                ' count of 0 there is no division.
                ContgCalculo = 100 / iQtdRegistrosLancto
                ' Phase-two progress restarts from 0 for this company.
                iQtdRegistrosProcessados = 0 '15/08/2024
            End If

            ' The order by master and then detail keeps the detail rows of one master together,
            ' which the code 25 and 26 skip relies on.
            sAux = "SELECT * " & sql
            sAux = sAux & " ORDER BY ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe ASC"

            ' This recordset drives the account loop. dsettrb is used for the work-table sums, so
            ' the two do not overwrite each other.
            dset = HSIS.BDConexao.Execute(sAux)
            ' The bar is reset for phase two of this company.
            CR_fSetProgresso("Geração Contabilização...Empresa: " & sCodEmpresaProc, 1, "Inicializando... ", "", 0)
            ' History caches are cleared per company.
            sDescrHist = ""
            vrDescrHist = ""
            iGrupoHist = 0
            lGrupoCompl = 0

            ' Imprimir todos os lançamentos e/ou suas transferências
            '
            Do While Not dset.EOF
                ' Só considera registro contábil do tipo Lotação 
                If (dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 _
                    Or dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26) _
                    And (opContbl(2).Value = False Or CT_TipoRateioProjeto = 0) Then
                    ' Não faz nada
                ElseIf (dset.Fields("cstCaractOrganiz").Value = 19 Or dset.Fields("cstCaractOrganiz").Value = 20 _
                        Or dset.Fields("cstCaractOrganiz").Value = 22 Or dset.Fields("cstCaractOrganiz").Value = 23) _
                       And (opContbl(2).Value = False Or (CT_TipoRateioProjeto <> 0 _
                       And opGeracao(3).Value = False)) Then
                    ' Não faz nada
                Else    ' Lança caso Caráter Orgânico não seja lotação
                    ' For codes 25 and 26 only the first detail row of each master account is
                    ' used; later rows with the same master are skipped. The account is resolved
                    ' per mão de obra by CR_fGetContaMDO below. This relies on the ORDER BY
                    ' ccoCodContaEstrutMestra and on both codes sharing sRateioProjAtiv.
                    If dset.Fields("cstCaractOrganiz").Value = 25 Then
                        ' Example: three detail rows of master "M1" with code 25 give one query on
                        ' the first row and jumps to Proximo1 on the other two.
                        If dset.Fields("cstCodContaEstrutMestra").Value <> sRateioProjAtiv Then
                            sRateioProjAtiv = dset.Fields("cstCodContaEstrutMestra").Value
                        Else
                            GoTo Proximo1
                        End If
                    End If
                    If dset.Fields("cstCaractOrganiz").Value = 26 Then
                        If dset.Fields("cstCodContaEstrutMestra").Value <> sRateioProjAtiv Then
                            sRateioProjAtiv = dset.Fields("cstCodContaEstrutMestra").Value
                        Else
                            GoTo Proximo1
                        End If
                    End If
                    ' 06/09/2012 - Global - CST0001, CST0013
                    If HSIS.BDClasse = 4 Then
                        ' Each account builds its own work-table query. sql is overwritten here,
                        ' so the FROM and WHERE prefix above is no longer needed.
                        sql = "SELECT sum(Cast(cttValor as double)) AS VLR"
                        sql = sql & ",sum(Cast(cttRefer as double)) AS VlrRef"
                    Else
                        ' The sums of value and reference become VLR and VlrRef, read at Proximo.
                        sql = "SELECT sum(cttValor) AS VLR"
                        sql = sql & ",sum(cttRefer) AS VlrRef"
                    End If
                    ' 06/09/2012 - Global - CST0001, CST0013

                    If dset.Fields("cstCaractOrganiz").Value = 1 _
                        Or dset.Fields("cstCaractOrganiz").Value = 3 _
                        Or dset.Fields("cstCaractOrganiz").Value = 5 _
                        Or dset.Fields("cstCaractOrganiz").Value = 7 _
                        Or dset.Fields("cstCaractOrganiz").Value = 9 _
                        Or dset.Fields("cstCaractOrganiz").Value = 10 _
                        Or dset.Fields("cstCaractOrganiz").Value = 12 _
                        Or dset.Fields("cstCaractOrganiz").Value = 14 _
                        Or dset.Fields("cstCaractOrganiz").Value = 15 _
                        Or dset.Fields("cstCaractOrganiz").Value = 16 _
                        Or dset.Fields("cstCaractOrganiz").Value = 19 _
                        Or dset.Fields("cstCaractOrganiz").Value = 21 _
                        Or dset.Fields("cstCaractOrganiz").Value = 22 _
                        Or dset.Fields("cstCaractOrganiz").Value = 23 _
                        Or dset.Fields("cstCaractOrganiz").Value = 24 _
                        Or dset.Fields("cstCaractOrganiz").Value = 25 _
                        Or dset.Fields("cstCaractOrganiz").Value = 26 _
                        Or dset.Fields("cstCaractOrganiz").Value = 28 Then
                        ' Each column added to the select list must also be in that code's GROUP
                        ' BY. The reading branches below read only columns selected for their
                        ' code.
                        sql = sql & ", cttCodCentroCusto"
                    End If

                    ' 06/09/2012 - Global - CST0001, CST0013
                    If dset.Fields("cstCaractOrganiz").Value = 8 Or _
                       dset.Fields("cstCaractOrganiz").Value = 9 Or _
                       dset.Fields("cstCaractOrganiz").Value = 19 Or _
                       dset.Fields("cstCaractOrganiz").Value = 20 Or _
                       dset.Fields("cstCaractOrganiz").Value = 21 Or _
                       dset.Fields("cstCaractOrganiz").Value = 24 Or _
                       dset.Fields("cstCaractOrganiz").Value = 25 Or _
                       dset.Fields("cstCaractOrganiz").Value = 26 Or _
                       dset.Fields("cstCaractOrganiz").Value = 28 Then
                        ' The filial column is selected for the codes whose grouping or key uses
                        ' it.
                        sql = sql & ", cttNroFilial"
                    End If
                    ' 06/09/2012 - Global - CST0001, CST0013

                    If dset.Fields("cstCaractOrganiz").Value = 10 Or _
                       dset.Fields("cstCaractOrganiz").Value = 11 Or _
                       dset.Fields("cstCaractOrganiz").Value = 12 Or _
                       dset.Fields("cstCaractOrganiz").Value = 13 Or _
                       dset.Fields("cstCaractOrganiz").Value = 21 Or _
                       dset.Fields("cstCaractOrganiz").Value = 24 Or _
                       dset.Fields("cstCaractOrganiz").Value = 25 Or _
                       dset.Fields("cstCaractOrganiz").Value = 26 Then
                        ' The mão de obra column is selected for the codes grouped by it and for
                        ' codes 25 and 26, whose account is resolved per mão de obra.
                        sql = sql & ", cttCodMaoObra"
                    End If

                    If dset.Fields("cstCaractOrganiz").Value = 17 Or _
                       dset.Fields("cstCaractOrganiz").Value = 18 Or _
                       dset.Fields("cstCaractOrganiz").Value = 19 Then
                        ' Codes 17 to 19 add the person and the cost center, which go into the two
                        ' center fields.
                        sql = sql & ", cttCodPessoa,cttCodCentroCusto"
                    End If

                    ' 06/09/2012 - Global - CST0001, CST0013
                    If dset.Fields("cstCaractOrganiz").Value = 17 Or _
                       dset.Fields("cstCaractOrganiz").Value = 18 Or _
                       dset.Fields("cstCaractOrganiz").Value = 19 Then
                        ' The filial is also needed by codes 17 to 19 for NroFilial.
                        sql = sql & ", cttNroFilial"
                    End If
                    ' 06/09/2012 - Global - CST0001, CST0013
                    If dset.Fields("cstCaractOrganiz").Value = 29 Then
                        ' Code 29 reads person, cost center and filial together.
                        sql = sql & ", cttCodPessoa,cttCodCentroCusto, cttNroFilial"
                    End If

                    If dset.Fields("cstCaractOrganiz").Value = 21 Or _
                       dset.Fields("cstCaractOrganiz").Value = 26 Then
                        ' Project and activity may be null. The readers below test with IsDBNull
                        ' first.
                        sql = sql & ", cttCodProjeto, cttCodAtividade"
                    End If

                    If dset.Fields("cstCaractOrganiz").Value = 23 Then
                        ' Code 23's lotação column holds the mapped cost center saved in phase
                        ' one.
                        sql = sql & ", cttCodLotacao"
                    End If

                    ' Acrescenta campos se Caráter Orgânico = Projeto
                    ' 06/09/2012 - Global - CST0001, CST0013
                    If dset.Fields("cstCaractOrganiz").Value = 27 Then
                        ' Code 27 reads the lotação column, which holds the business line, and the
                        ' project.
                        sql = sql & ", cttNroFilial, cttCodLotacao, cttCodCentroCusto, cttCodProjeto"
                    End If

                    ' Seleção do registro a ser processado
                    If opContbl(2).Value = False And opGeracao(0).Value = True Then
                        ' This table choice matches the delete and the saves of phase one, so the
                        ' sums read the rows that this company just wrote.
                        If P_CstGlb = "CST0004" Or CT_TipoContabilização = 2 _
                        Or CT_TipoRateioProjeto <> 0 Then
                            sql = sql & " FROM CONTABIL_TRAB_PROJ_ATIV"
                        Else
                            sql = sql & " FROM CONTABIL_TRAB"
                        End If
                    Else
                        ' Report modes read the plain table, where their rows were saved.
                        If opGeracao(0).Value = False Then
                            sql = sql & " FROM CONTABIL_TRAB"
                        Else
                            If CT_TipoRateioProjeto = 0 And CT_TipoContabilização <> 2 Then
                                sql = sql & " FROM CONTABIL_TRAB"
                            Else
                                sql = sql & " FROM CONTABIL_TRAB_PROJ_ATIV"
                            End If
                        End If
                    End If
                    ' There is no competence filter. The work table was cleared for this company
                    ' at the start of the pass, so it holds only this run's rows.
                    sql = sql & " WHERE cttCodEmpresa = '" & sCodEmpresaProc & "'"
                    sql = sql & " AND cttCodContaEstrutMestra = '" _
                        & dset.Fields("cstCodContaEstrutMestra").Value & "'"

                    ' 06/09/2012 - Global - CST0001, CST0013
                    Select Case dset.Fields("cstCaractOrganiz").Value
                        ' These codes also filter by the filial and/or cost center stored on the
                        ' detail account. That is why different detail rows of one master give
                        ' different sums.
                        Case 5, 6, 16
                            ' The filial of the detail account is written unquoted. Different
                            ' detail rows of one master therefore sum different subsets.
                            sql = sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value
                        ' Codes 7 and 20 filter by both the filial and the cost center of the
                        ' detail account.
                        Case 7, 20
                            sql = sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value _
                            & " AND cttCodCentroCusto ='" & dset.Fields("ccoCaracOrgCentroCusto").Value & "'"
                        ' Code 28 filters by the detail account's cost center only.
                        Case 28
                            sql = sql & " AND cttCodCentroCusto ='" & dset.Fields("ccoCaracOrgCentroCusto").Value & "'"
                        Case 29
                            sql = sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value _
                            & " AND cttCodCentroCusto ='" & dset.Fields("ccoCaracOrgCentroCusto").Value & "'"
                    End Select

                    ' 06/09/2012 - Global - MDO
                    If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then
                        ' A flag of 1 narrows the sum to the characteristic stored on the detail
                        ' account, and the same column is added to the grouping below. Example:
                        ' ccoCaracFuncTipoSalar "M" sums only rows saved with TipoSalar "M".
                        sql = sql & " AND cttTipoSalar = '" & dset.Fields("ccoCaracFuncTipoSalar").Value & "'"
                    End If
                    If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then
                        sql = sql & " AND cttCodReceb = '" & dset.Fields("ccoCaracFuncCodReceb").Value & "'"
                    End If
                    If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then
                        sql = sql & " AND cttTipoPessoa = '" & dset.Fields("ccoCaracFuncTipoPessoa").Value & "'"
                    End If
                    If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then
                        ' The mão de obra filter uses the value saved on each work row from the
                        ' person lookup or the CST0170 override.
                        sql = sql & " AND cttCodMaoObra = '" & dset.Fields("ccoCaracFuncCodMaoObra").Value & "'"
                    End If

                    ' Agrupamento de Registros a Serem Processados
                    Select Case dset.Fields("cstCaractOrganiz").Value
                        ' Each code's grouping decides how many entries one account yields, one
                        ' per distinct combination. Example: code 1 with three cost centers in the
                        ' work table gives three entries, and code 2 gives one.
                        Case 1, 3
                            sql = sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto"
                        ' Codes 2 and 4 select no extra columns, so their entries keep the default
                        ' center fields.
                        Case 2, 4
                            sql = sql & " GROUP BY cttCodEmpresa"
                        ' These codes give one entry per filial and cost center.
                        Case 5, 7, 9, 16, 20, 28
                            sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto"
                        Case 6, 8
                            sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial"
                        ' Codes 10 and 12 split by cost center and mão de obra.
                        Case 10, 12
                            sql = sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto, cttCodMaoObra"
                        Case 11, 13
                            sql = sql & " GROUP BY cttCodEmpresa, cttCodMaoObra"
                        Case 14, 15
                            sql = sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto"
                        ' Codes 17 and 18 give one entry per person, center and filial.
                        Case 17, 18
                            sql = sql & " GROUP BY cttCodEmpresa, cttCodPessoa, cttCodCentroCusto, cttNroFilial"
                        Case 19
                            sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodPessoa"
                        ' Codes 21 and 26 split down to project and activity, and these form part
                        ' of the entry key.
                        Case 21, 26
                            sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodMaoObra,cttCodProjeto,cttCodAtividade"
                        Case 22
                            sql = sql & " GROUP BY cttCodEmpresa,  cttCodCentroCusto"
                        ' Code 23 groups by the stored lotação and cost center.
                        Case 23
                            sql = sql & " GROUP BY cttCodEmpresa,  cttCodLotacao, cttCodCentroCusto"
                        Case 24
                            sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodMaoObra"
                        Case 25
                            sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodMaoObra"

                            ' 06/09/2012 - Global - CST0001
                        Case 27
                            ' Code 27 groups by filial, business line, cost center and project.
                            sql = sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodLotacao, cttCodCentroCusto, cttCodProjeto"

                            ' 01/04/2022 - Foram incluídas campos CodPessoa e CodCentroCusto para atender o Relatório de Geração de Crédito 
                            ' que permite NroFilial para Pessoas e para CCustos. 
                        Case 29
                            ' Code 29 groups like 17 and 18.
                            sql = sql & " GROUP BY cttCodEmpresa, cttCodPessoa, cttCodCentroCusto, cttNroFilial"

                    End Select

                    ' 06/09/2012 - Global - MDO
                    If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then
                        ' The flagged characteristics are appended after the code's GROUP BY, so
                        ' each one splits the sums further.
                        sql = sql & " ,cttTipoSalar"
                    End If
                    If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then
                        sql = sql & " ,cttCodReceb"
                    End If
                    If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then
                        sql = sql & " ,cttTipoPessoa"
                    End If
                    If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then
                        sql = sql & " ,cttCodMaoObra"
                    End If


                    ' Each row of dsettrb becomes one accounting entry.
                    dsettrb = HSIS.BDConexao.Execute(sql)
                    ' An account with no matching work rows writes no entry.
                    Do While Not dsettrb.EOF
                        ' Company, competence, plan, master and detail account and nature are set
                        ' again for every entry from the account and the run.
                        oLcCont.CodEmpresa = sCodEmpresaProc
                        oLcCont.DataCompet = llCompetencia
                        oLcCont.CodPlanoContas = vrTpPlanoUtl
                        oLcCont.CodContaEstrutMestra = dset.Fields("cstCodContaEstrutMestra").Value
                        oLcCont.CodContaEstrutDetalhe = dset.Fields("ccoCodContaEstrutDetalhe").Value
                        oLcCont.Natureza = dset.Fields("cstNatureza").Value
                        ' Both centers default to 17 spaces, and both account codes to "". A side
                        ' the code below does not set stays at these defaults.
                        oLcCont.CentroCustoDebito = Space(17)
                        oLcCont.CentroCustoCredito = Space(17)
                        oLcCont.CodContabCredito = ""
                        oLcCont.CodContabDebito = ""
                        oLcCont.Code_E = ""
                        oLcCont.Code_F = ""

                        ' In project-table modes the project fields are cleared and the key starts
                        ' as "1", and the code branches below may replace them. In other modes
                        ' these fields are not cleared here.
                        If opContbl(2).Value = False And opGeracao(0).Value = True Then
                            If P_CstGlb = "CST0004" Or CT_TipoContabilização = 2 _
                            Or CT_TipoRateioProjeto <> 0 Then
                                oLcCont.ChvIdentificacao = "1"
                                oLcCont.NroFilial = 0
                                oLcCont.CodMaoObra = ""
                                oLcCont.ClasseFinanceira = ""
                                oLcCont.Time = ""
                                oLcCont.Projeto = ""
                                oLcCont.PatrimonioAfetacao = ""
                                oLcCont.AtividadeProjeto = ""
                            End If
                        Else
                            ' Mirrors the condition above for the other half of the table choice.
                            If (CT_TipoRateioProjeto <> 0 Or CT_TipoContabilização = 2) _
                                And opGeracao(0).Value = True Then
                                oLcCont.ChvIdentificacao = "1"
                                oLcCont.NroFilial = 0
                                oLcCont.CodMaoObra = ""
                                oLcCont.ClasseFinanceira = ""
                                oLcCont.Time = ""
                                oLcCont.Projeto = ""
                                oLcCont.PatrimonioAfetacao = ""
                                oLcCont.AtividadeProjeto = ""
                            End If
                        End If
                        ' The area fields and the support center are cleared for every entry.
                        ' CST0068 reads CentroCustoApoio later.
                        oLcCont.CodigoArea = ""
                        oLcCont.DenominacaoArea = ""
                        oLcCont.CentroCustoApoio = ""
                        ' Natureza "1" fills the debit side: the exported account goes to
                        ' CodContabDebito. Any other value fills CodContabCredito instead. For
                        ' each code, the other center field may still be set as a counterpart.
                        If oLcCont.Natureza = "1" Then
                            oLcCont.CodContabDebito = dset.Fields("ccoCodContabilExportado").Value
                            ' captura o código do centro de custos
                            '
                            ' 06/09/2012 - Global - CST0001, CST0013
                            If dset.Fields("cstCaractOrganiz").Value = 1 _
                                Or dset.Fields("cstCaractOrganiz").Value = 3 _
                                Or dset.Fields("cstCaractOrganiz").Value = 5 _
                                Or dset.Fields("cstCaractOrganiz").Value = 7 _
                                Or dset.Fields("cstCaractOrganiz").Value = 28 Then
                                ' Codes 1, 3, 5, 7 and 28 put the cost center on the debit side.
                                ' Code_E holds the cost center, Code_F its result center, and
                                ' CentroCustoApoio the cost center for the CST0068 area lookup.
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                ' Prefixing "" turns a null field into an empty text.
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                                ' 02/12/15
                                Select Case HSIS.CustomID
                                    ' For CST0016 these codes jump to Proximo. The remaining
                                    ' side-specific fields are skipped, but amount, history and
                                    ' save still run.
                                    Case "CST0016"
                                        GoTo Proximo
                                End Select

                                ' 02/12/15
                                ' corrige ori por transferencia
                                ' 05/02/2020
                                If dset.Fields("cstCaractOrganiz").Value = 5 Then
                                    ' For code 5 the detail account's filial goes to the credit
                                    ' center.
                                    oLcCont.CentroCustoCredito = dset.Fields("ccoCaracOrgFilial").Value
                                End If
                                ' 02/12/15
                                If dset.Fields("cstCaractOrganiz").Value = 5 Then oLcCont.NroFilial = dset.Fields("ccoCaracOrgFilial").Value
                                ' 27/08/2013
                                If dset.Fields("cstCaractOrganiz").Value = 7 _
                                    And HSIS.CustomID = "CST0028" Then
                                    ' For CST0028, code 7 replaces the debit center with the
                                    ' detail account's filial.
                                    oLcCont.CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value
                                End If
                                ' Codes 5 and 7 take NroFilial from the detail account, not from
                                ' the work table.
                                If dset.Fields("cstCaractOrganiz").Value = 7 Then oLcCont.NroFilial = dset.Fields("ccoCaracOrgFilial").Value
                                If dset.Fields("cstCaractOrganiz").Value = 28 Then
                                    ' For code 28 the key is the filial alone.
                                    oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                                    oLcCont.ChvIdentificacao = oLcCont.NroFilial
                                End If

                                ' 06/09/2012 - Global - CST0001, CST0013
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 6 Then
                                ' 24/10/2014
                                Select Case HSIS.CustomID
                                    ' Same jump for code 6 with CST0016.
                                    Case "CST0016"
                                        GoTo Proximo
                                End Select
                                ' ---

                                oLcCont.CentroCustoCredito = dset.Fields("ccoCaracOrgFilial").Value
                                ' Code 6 reads no center from the work table. The filial of the
                                ' detail account fills the credit center and NroFilial.
                                oLcCont.NroFilial = dset.Fields("ccoCaracOrgFilial").Value
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 8 Then
                                ' 25/10/2012
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value
                                ' Code 8 posts the filial number as the debit center.
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 9 Then
                                ' 25/10/2012
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value
                                ' Code 9 puts the filial on the debit side and the cost center on
                                ' the credit side.
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 10 Then
                                ' 25/10/2012
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                                ' For code 10 the mão de obra goes to the credit center.
                                If P_CstGlb <> "CST0019" Then
                                    oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodMaoObra").Value
                                Else
                                    ' CST0019 posts the first 5 characters of the mão de obra
                                    ' description instead of its code.
                                    oLcCont.CentroCustoCredito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
                                End If

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 11 Then
                                ' 25/10/2012
                                If P_CstGlb <> "CST0019" Then
                                    ' Code 11 puts the mão de obra in the debit center and in
                                    ' CodMaoObra.
                                    oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodMaoObra").Value
                                Else
                                    oLcCont.CentroCustoDebito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
                                End If
                                ' CodMaoObra keeps the code even when CST0019 posts a description.
                                oLcCont.CodMaoObra = dsettrb.Fields("cttCodMaoObra").Value

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 12 Then
                                ' 25/10/2012
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                                If P_CstGlb <> "CST0019" Then
                                    oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodMaoObra").Value
                                Else
                                    oLcCont.CentroCustoCredito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
                                End If

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 13 Then
                                ' 25/10/2012
                                If P_CstGlb <> "CST0019" Then
                                    ' Code 13 posts only the mão de obra, with no cost-center
                                    ' fields.
                                    oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodMaoObra").Value
                                Else
                                    oLcCont.CentroCustoDebito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
                                End If

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 14 _
                                Or dset.Fields("cstCaractOrganiz").Value = 15 Then
                                ' 11/11/2019
                                oLcCont.CentroCustoDebito = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
                                ' Codes 14 and 15 post the centro de resultado of the cost center,
                                ' not the cost center. Code_F then holds the result lookup of that
                                ' result code.
                                oLcCont.Code_E = "" & oLcCont.CentroCustoDebito
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, oLcCont.CentroCustoDebito) & ""


                            ElseIf dset.Fields("cstCaractOrganiz").Value = 16 Then
                                ' 02/12/15
                                ' 21/03/2019 - Crédito por Filial, Débito por Código de Centro de Resultado
                                ' ---
                                If P_CstGlb = "CST0200" Then
                                    ' CST0200 code 16 takes the filial from the detail account and
                                    ' posts the centro de resultado, as for codes 14 and 15.
                                    oLcCont.NroFilial = dset.Fields("ccoCaracOrgFilial").Value
                                    ' The result center is looked up from the work table's cost
                                    ' center.
                                    oLcCont.CentroCustoDebito = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
                                    oLcCont.Code_E = oLcCont.CentroCustoDebito
                                    oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, oLcCont.CentroCustoDebito) & ""

                                Else
                                    ' Other customer codes post code 16 like codes 1 and 3.
                                    oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                    oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                    oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                    oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value

                                End If

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 17 _
                                Or dset.Fields("cstCaractOrganiz").Value = 18 Then
                                ' 25/10/2012
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodPessoa").Value
                                ' For codes 17 and 18 the person code goes in the debit center and
                                ' the cost center in the credit center.
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""

                                ' NroFilial comes from the work-table group.
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 19 Then
                                ' 07/02/13 Acesso por Filial
                                ' 25/10/2012
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value & "%" _
                                                            & dsettrb.Fields("cttCodPessoa").Value
                                ' Example: filial 3 and person 1020 give the debit center
                                ' "3%1020".
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 20 Then
                                ' Code 20 takes both centers from the detail account, not from the
                                ' work table.
                                oLcCont.CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value
                                ' The filial of the detail account is used as a center value.
                                oLcCont.CentroCustoCredito = dset.Fields("ccoCaracOrgCentroCusto").Value
                                ' 11/10/2012
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 21 _
                                Or dset.Fields("cstCaractOrganiz").Value = 26 Then
                                ' ccoReserva gives the financial class unless code 26 replaces it
                                ' below.
                                oLcCont.ClasseFinanceira = "" & dset.Fields("ccoReserva").Value

                                If dset.Fields("cstCaractOrganiz").Value = 26 Then
                                    ' Code 26 takes the account and financial class per mão de
                                    ' obra. This replaces the exported account set above.
                                    oLcCont.CodContabDebito = oModObj.CR_fGetContaMDO(dset.Fields("CstCodEmpresa").Value, _
                                                                             dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, _
                                                                                dsettrb.Fields("cttCodMaoObra").Value)
                                    oLcCont.ClasseFinanceira = oModObj.CR_fGetClasseMDO(dset.Fields("CstCodEmpresa").Value, _
                                                                             dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, _
                                                                             dsettrb.Fields("cttCodMaoObra").Value)
                                End If

                                ' These fields come from the grouped work row, one entry per
                                ' filial, cost center, mão de obra, project and activity.
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                                oLcCont.CodMaoObra = dsettrb.Fields("cttCodMaoObra").Value
                                oLcCont.Time = ""
                                If Not IsDBNull(dsettrb.Fields("cttCodProjeto").Value) Then
                                    ' Turns the phase-one placeholder back into empty text. A null
                                    ' project is treated the same way.
                                    If dsettrb.Fields("cttCodProjeto").Value = "XXXXXXXXXXXXXXXXX" Then
                                        oLcCont.Projeto = ""
                                    Else
                                        oLcCont.Projeto = dsettrb.Fields("cttCodProjeto").Value
                                    End If
                                Else
                                    oLcCont.Projeto = ""
                                End If
                                ' CR_fGetjPatrAfetacaoCCusto looks up a value per cost center
                                ' under P_EmpCCusto.
                                oLcCont.PatrimonioAfetacao = oModObj.CR_fGetjPatrAfetacaoCCusto(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
                                If Not IsDBNull(dsettrb.Fields("cttCodAtividade").Value) Then
                                    If dsettrb.Fields("cttCodAtividade").Value = "XXXXXXXXXXXXXXXXX" Then
                                        oLcCont.AtividadeProjeto = ""
                                    Else
                                        oLcCont.AtividadeProjeto = dsettrb.Fields("cttCodAtividade").Value
                                    End If
                                Else
                                    oLcCont.AtividadeProjeto = ""
                                End If
                                ' Key example: filial 2, mão de obra "A1", project "P9" and no
                                ' activity give "2#A1#P9#".
                                oLcCont.ChvIdentificacao = oLcCont.NroFilial & "#" & oLcCont.CodMaoObra & "#" & oLcCont.Projeto & "#" & oLcCont.AtividadeProjeto
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 22 Then
                                ' Code 22 sets only the debit center. The credit center keeps its
                                ' 17 spaces.
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 23 Then
                                ' 06/01/2020
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                                ' Code 23 sends the stored lotação, which holds the mapped cost
                                ' center, to the credit center.
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodlotacao").Value

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 24 _
                                Or dset.Fields("cstCaractOrganiz").Value = 25 Then
                                ' Codes 24 and 25 set the class and the mão de obra fields, with
                                ' no project or activity.
                                oLcCont.ClasseFinanceira = "" & dset.Fields("ccoReserva").Value

                                If dset.Fields("cstCaractOrganiz").Value = 25 Then
                                    ' Same per-mão de obra account for code 25.
                                    oLcCont.CodContabDebito = oModObj.CR_fGetContaMDO(dset.Fields("CstCodEmpresa").Value, _
                                                                             dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, _
                                                                             dsettrb.Fields("cttCodMaoObra").Value)
                                    oLcCont.ClasseFinanceira = oModObj.CR_fGetClasseMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, _
                                                                                    dsettrb.Fields("cttCodMaoObra").Value)
                                End If

                                ' The debit center is the work table's cost center, as for codes
                                ' 21 and 26.
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                                oLcCont.CodMaoObra = dsettrb.Fields("cttCodMaoObra").Value
                                oLcCont.Time = ""
                                oLcCont.Projeto = ""
                                oLcCont.PatrimonioAfetacao = oModObj.CR_fGetjPatrAfetacaoCCusto(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
                                oLcCont.AtividadeProjeto = ""
                                ' Key example: filial 2 and mão de obra "A1" give "2#A1".
                                oLcCont.ChvIdentificacao = oLcCont.NroFilial & "#" & oLcCont.CodMaoObra
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 27 Then
                                ' Conta Projeto
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                ' The project code is not a center here. It goes to Projeto.
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                                ' The lotação column of code 27 holds the business line that phase
                                ' one copied from CodLinha.
                                oLcCont.AtividadeProjeto = dsettrb.Fields("cttCodlotacao").Value
                                oLcCont.Projeto = dsettrb.Fields("cttCodProjeto").Value
                                ' The project appears twice in the key. Example: filial 1, project
                                ' "P9", activity "L2" gives "1#P9#L2#P9".
                                oLcCont.ChvIdentificacao = oLcCont.NroFilial & "#" & oLcCont.Projeto & "#" _
                                                            & oLcCont.AtividadeProjeto & "#" & oLcCont.Projeto

                                ' 25/10/2012
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 29 Then
                                ' Code 29 fills the fields like codes 17 and 18.
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodPessoa").Value
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value

                            End If

                        Else
                            ' On the credit side, codes 1, 3, 5 to 8, 10 to 16, 21 and 24 to 28
                            ' fill the opposite center fields from the debit branch. Codes 9, 17
                            ' to 20, 22, 23 and 29 fill them the same way on both sides.
                            oLcCont.CodContabCredito = dset.Fields("ccoCodContabilExportado").Value

                            ' 06/09/2012 - Global - CST0001, CST0013 
                            If dset.Fields("cstCaractOrganiz").Value = 1 Or _
                               dset.Fields("cstCaractOrganiz").Value = 3 Or _
                               dset.Fields("cstCaractOrganiz").Value = 5 Or _
                               dset.Fields("cstCaractOrganiz").Value = 7 Or _
                               dset.Fields("cstCaractOrganiz").Value = 28 Then
                                ' The credit center takes the cost center, and the Code_E, Code_F
                                ' and support fields are filled as on the debit side.
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                                ' 02/12/15
                                Select Case HSIS.CustomID
                                    Case "CST0016"
                                        ' CST0016 jumps from the credit side too, for codes 1, 3,
                                        ' 5, 7 and 28.
                                        GoTo Proximo
                                End Select
                                ' 02/12/15

                                ' 06/09/2012 - Global - CST0001, CST0013
                                ' corrige ori por transferencia
                                If dset.Fields("cstCaractOrganiz").Value = 5 Then
                                    ' For code 5 the detail account's filial goes to the debit
                                    ' center.
                                    oLcCont.CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value
                                End If
                                ' 02/12/15
                                If dset.Fields("cstCaractOrganiz").Value = 5 Then oLcCont.NroFilial = dset.Fields("ccoCaracOrgFilial").Value
                                ' 27/08/2013
                                If dset.Fields("cstCaractOrganiz").Value = 7 And _
                                    HSIS.CustomID = "CST0028" Then
                                    oLcCont.CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value
                                End If
                                If dset.Fields("cstCaractOrganiz").Value = 7 Then oLcCont.NroFilial = dset.Fields("ccoCaracOrgFilial").Value
                                ' 06/09/2012 - Global
                                If dset.Fields("cstCaractOrganiz").Value = 28 Then
                                    oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                                    oLcCont.ChvIdentificacao = oLcCont.NroFilial
                                End If
                                ' 06/09/2012 - Global - CST0001, CST0013 
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 6 Then
                                ' 24/10/2014
                                Select Case HSIS.CustomID
                                    Case "CST0016"
                                        GoTo Proximo
                                End Select
                                ' Code 6 on the credit side: the filial of the detail account goes
                                ' to the debit center.
                                oLcCont.CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value
                                oLcCont.NroFilial = dset.Fields("ccoCaracOrgFilial").Value
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 8 Then
                                ' 25/10/2012
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttNroFilial").Value
                                ' Code 8 on the credit side puts the filial in the credit center.
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 9 Then
                                ' 25/10/2012
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value
                                ' Same center fields as the debit branch of code 9.
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 10 Then
                                ' 25/10/2012
                                If P_CstGlb <> "CST0019" Then
                                    ' For code 10 on the credit side the mão de obra goes to the
                                    ' debit center.
                                    oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodMaoObra").Value
                                Else
                                    oLcCont.CentroCustoDebito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
                                End If
                                ' The cost center then goes to the credit center.
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 11 Then
                                ' 25/10/2012
                                If P_CstGlb <> "CST0019" Then
                                    oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodMaoObra").Value
                                Else
                                    oLcCont.CentroCustoCredito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
                                End If
                                ' CodMaoObra is set for code 11 on both sides.
                                oLcCont.CodMaoObra = dsettrb.Fields("cttCodMaoObra").Value
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 12 Then
                                ' 25/10/2012
                                If P_CstGlb <> "CST0019" Then
                                    oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodMaoObra").Value
                                Else
                                    oLcCont.CentroCustoDebito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
                                End If

                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 13 Then
                                ' 25/10/2012
                                If P_CstGlb <> "CST0019" Then
                                    oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodMaoObra").Value
                                Else
                                    oLcCont.CentroCustoCredito = Strings.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 5)
                                End If
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 14 _
                                Or dset.Fields("cstCaractOrganiz").Value = 15 Then
                                ' 27/08/13
                                ' 11/11/2019 - inversão dos códigos, estava errado
                                oLcCont.CentroCustoCredito = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
                                ' The result center on the credit side, and its own result lookup
                                ' in Code_F.
                                oLcCont.Code_E = oLcCont.CentroCustoCredito
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, oLcCont.CentroCustoCredito) & ""
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 16 Then
                                ' 02/12/15
                                ' 21/03/2019 - Crédito por Filial e Débito Código Centro de Resultado 
                                ' ---
                                If P_CstGlb = "CST0200" Then
                                    ' CST0200 code 16 on the credit side uses the detail account's
                                    ' filial.
                                    oLcCont.NroFilial = dset.Fields("ccoCaracOrgFilial").Value
                                    oLcCont.CentroCustoCredito = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
                                    oLcCont.Code_E = oLcCont.CentroCustoCredito
                                    oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, oLcCont.CentroCustoCredito) & ""
                                Else
                                    oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                    oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                    oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                    oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                                End If
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 17 _
                                Or dset.Fields("cstCaractOrganiz").Value = 18 Then
                                ' 25/10/2012
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodPessoa").Value
                                ' Same as the debit branch: the person goes in the debit center
                                ' and the cost center in the credit center.
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 19 Then
                                ' 07/02/13 Acesso por Filial
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttNroFilial").Value & "%" _
                                        & dsettrb.Fields("cttCodPessoa").Value
                                ' 25/10/2012
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value

                            ElseIf dset.Fields("cstCaractOrganiz").Value = 20 Then
                                oLcCont.CentroCustoDebito = dset.Fields("ccoCaracOrgFilial").Value
                                oLcCont.CentroCustoCredito = dset.Fields("ccoCaracOrgCentroCusto").Value
                                ' Code 20 on the credit side also sets NroFilial from the work
                                ' table, which the debit branch does not.
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                                ' 11/10/2012
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 21 _
                                Or dset.Fields("cstCaractOrganiz").Value = 26 Then
                                ' Codes 21 and 26 on the credit side: the per-mão de obra account
                                ' for code 26 replaces the exported credit account.
                                oLcCont.ClasseFinanceira = "" & dset.Fields("ccoReserva").Value

                                If dset.Fields("cstCaractOrganiz").Value = 26 Then
                                    oLcCont.CodContabCredito = oModObj.CR_fGetContaMDO(dset.Fields("CstCodEmpresa").Value, _
                                                                             dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, _
                                                                             dsettrb.Fields("cttCodMaoObra").Value)
                                    oLcCont.ClasseFinanceira = oModObj.CR_fGetClasseMDO(dset.Fields("CstCodEmpresa").Value, _
                                                                             dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, _
                                                                            dsettrb.Fields("cttCodMaoObra").Value)
                                End If

                                ' The credit center takes the cost center, and the key is built as
                                ' on the debit side.
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                                oLcCont.CodMaoObra = dsettrb.Fields("cttCodMaoObra").Value
                                oLcCont.Time = ""
                                If Not IsDBNull(dsettrb.Fields("cttCodProjeto").Value) Then
                                    If dsettrb.Fields("cttCodProjeto").Value = "XXXXXXXXXXXXXXXXX" Then
                                        oLcCont.Projeto = ""
                                    Else
                                        oLcCont.Projeto = dsettrb.Fields("cttCodProjeto").Value
                                    End If
                                Else
                                    oLcCont.Projeto = ""
                                End If
                                oLcCont.PatrimonioAfetacao = oModObj.CR_fGetjPatrAfetacaoCCusto(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
                                If Not IsDBNull(dsettrb.Fields("cttCodAtividade").Value) Then
                                    If dsettrb.Fields("cttCodAtividade").Value = "XXXXXXXXXXXXXXXXX" Then
                                        oLcCont.AtividadeProjeto = ""
                                    Else
                                        oLcCont.AtividadeProjeto = dsettrb.Fields("cttCodAtividade").Value
                                    End If
                                Else
                                    oLcCont.AtividadeProjeto = ""
                                End If
                                ' Same key layout as the debit branch. Example: filial 1, mão de
                                ' obra "B2" and no project or activity give "1#B2##".
                                oLcCont.ChvIdentificacao = oLcCont.NroFilial & "#" & oLcCont.CodMaoObra & "#" & oLcCont.Projeto & "#" & oLcCont.AtividadeProjeto
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 22 Then
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 23 Then
                                ' Code 23 fills the same fields on both sides.
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.CentroCustoApoio = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodlotacao").Value
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 24 _
                                Or dset.Fields("cstCaractOrganiz").Value = 25 Then
                                ' Codes 24 and 25 on the credit side, with the account per mão de
                                ' obra for code 25.
                                oLcCont.ClasseFinanceira = "" & dset.Fields("ccoReserva").Value

                                If dset.Fields("cstCaractOrganiz").Value = 25 Then
                                    oLcCont.CodContabCredito = oModObj.CR_fGetContaMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, _
                                                                                       dsettrb.Fields("cttCodMaoObra").Value)
                                    oLcCont.ClasseFinanceira = oModObj.CR_fGetClasseMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, _
                                                                                        dsettrb.Fields("cttCodMaoObra").Value)
                                End If
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                                oLcCont.CodMaoObra = dsettrb.Fields("cttCodMaoObra").Value
                                oLcCont.Time = ""
                                oLcCont.Projeto = ""
                                oLcCont.PatrimonioAfetacao = oModObj.CR_fGetjPatrAfetacaoCCusto(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)
                                oLcCont.AtividadeProjeto = ""
                                ' Example: filial 4 and mão de obra "C3" give "4#C3".
                                oLcCont.ChvIdentificacao = oLcCont.NroFilial & "#" & oLcCont.CodMaoObra
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 27 Then
                                ' Projeto
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                ' The filial, business line and project come from the code 27 work
                                ' group.
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value
                                oLcCont.AtividadeProjeto = dsettrb.Fields("cttCodlotacao").Value
                                oLcCont.Projeto = dsettrb.Fields("cttCodProjeto").Value
                                ' The same four-part key as on the debit side.
                                oLcCont.ChvIdentificacao = oLcCont.NroFilial & "#" & oLcCont.Projeto & "#" _
                                                         & oLcCont.AtividadeProjeto & "#" & oLcCont.Projeto

                                ' 25/10/2012
                            ElseIf dset.Fields("cstCaractOrganiz").Value = 29 Then
                                oLcCont.CentroCustoDebito = dsettrb.Fields("cttCodPessoa").Value
                                ' Code 29 fills the same fields on both sides.
                                oLcCont.CentroCustoCredito = dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_E = "" & dsettrb.Fields("cttCodCentroCusto").Value
                                oLcCont.Code_F = oModObj.CR_fGetCResultado(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value) & ""
                                oLcCont.NroFilial = dsettrb.Fields("cttNroFilial").Value

                            End If
                        End If
' Proximo is also the target of the CST0016 jumps, so amount, areas, history and save run for
' every entry.
Proximo:
                        ' Example: work rows of 100.00 and 50.50 in one group give ValorLancamento
                        ' 150.50.
                        oLcCont.ValorLancamento = oLib.CR_fFormataValor(dsettrb.Fields("VLR").Value)
                        ' VlrRef is the sum of the Refer values saved in phase one.
                        oLcCont.ReferenciaLancamento = oLib.CR_fFormataValor(dsettrb.Fields("VlrRef").Value)

                        ' Para CST0068 carrega CodigoArea
                        ' 18/07/2024
                        If HSIS.CustomID = "CST0068" Then
                            ' Only entries with a support center get an area. Otherwise both area
                            ' fields stay "" from the reset above.
                            If Trim(oLcCont.CentroCustoApoio) <> "" Then
                                ' The lotação is found from the support center under P_EmpLotac,
                                ' then the area code and name from that lotação.
                                sCodLotacao = oModObj.CR_f77GetCodLotacao(P_EmpLotac, oLcCont.CentroCustoApoio)
                                ' The return value is not checked. sCodCad and sNomeCad keep the
                                ' previous values when nothing new is written.
                                iRet = oModObj.CR_f77GetCodNomeCadArea(P_EmpLotac, sCodLotacao, sCodCad, sNomeCad)
                                oLcCont.CodigoArea = sCodCad
                                oLcCont.DenominacaoArea = sNomeCad
                            End If
                        ElseIf HSIS.CustomID = "CST0041" Then
                            ' For CST0041 the typed group becomes the area code, with the
                            ' denomination sDenomCResultado.
                            If Trim(txGrupo.Text) <> "" Then
                                oLcCont.CodigoArea = txGrupo.Text
                                ' sDenomCResultado is read here as it stands.
                                oLcCont.DenominacaoArea = sDenomCResultado
                            Else
                                oLcCont.CodigoArea = ""
                                oLcCont.DenominacaoArea = ""
                            End If
                        End If

                        ' The history text is cached by code and fetched only when the code
                        ' changes from the previous entry.
                        If dset.Fields("ccoCodHistorico").Value <> iGrupoHist Then
                            ' Example: three accounts in a row with history 12 call fGetDescrHist
                            ' once. Because the cache starts at 0 per company, an account with
                            ' code 0 is not looked up and uses "".
                            sDescrHist = fGetDescrHist(dset.Fields("ccoCodHistorico").Value)
                            ' The code is stored after the lookup, so the next account compares
                            ' with it.
                            iGrupoHist = dset.Fields("ccoCodHistorico").Value
                        End If
                        ' Cleared for every entry, so only codes 17, 18, 19 and 29 put a person in
                        ' front of the history.
                        vrNomeCampo = ""
                        ' 21/03/2019 - Global - Incluir Nome do Colaborador no Histórico 
                        '
                        If dset.Fields("cstCaractOrganiz").Value = 17 Or _
                            dset.Fields("cstCaractOrganiz").Value = 18 Or _
                            dset.Fields("cstCaractOrganiz").Value = 29 Then
                            ' 18/03/2009
                            vrNomeCampo = oModObj.CR_fGetNomePessoa(dsettrb.Fields("cttCodPessoa").Value)
                            ' This replaces the name returned by the call above with
                            ' "matrícula-name - ". The call must stay before it, because this line
                            ' reads CR_retMatricula and CR_retNomePessoa.
                            vrNomeCampo = oModObj.CR_retMatricula & "-" & oModObj.CR_retNomePessoa & " - "
                        End If
                        '20.8.5.3
                        If dset.Fields("cstCaractOrganiz").Value = 19 Then
                            ' CST0053 reads the CPF before the name lookup.
                            If P_CstGlb = "CST0053" Then
                                ' The CPF is looked up by the work-table person code.
                                sCPFAux = oModObj.CR_fBuscaCPF(dsettrb.Fields("cttCodPessoa").Value)
                            End If
                            ' The call fills CR_retMatricula and CR_retNomePessoa, which the lines
                            ' below read.
                            vrNomeCampo = oModObj.CR_fGetNomePessoa(dsettrb.Fields("cttCodPessoa").Value)
                            ' 26/10/2020
                            If P_CstGlb = "CST0053" Then
                                ' CST0053 puts CPF, name and cost center in front of the history:
                                ' "cpf-name-cc - ".
                                vrNomeCampo = sCPFAux & "-" & oModObj.CR_retNomePessoa & "-" _
                                            & dsettrb.Fields("cttCodCentroCusto").Value & " - "
                            Else
                                ' Other codes use "matrícula-name - ". Example: matrícula "0042"
                                ' and name "ANA" give "0042-ANA - ".
                                vrNomeCampo = oModObj.CR_retMatricula & "-" & oModObj.CR_retNomePessoa & " - "
                            End If

                        End If

                        ' 20/03/2009 - Verifica se Histórico é podado
                        oLcCont.DescrHistorico = vrNomeCampo & sDescrHist

                        ' 11/03/13
                        ' lê a descrição complementar do histórico
                        If IsDBNullToDouble(dset.Fields("ccoCodComplHistorico").Value) <> lGrupoCompl Then
                            ' A null complementary code becomes 0 through IsDBNullToDouble. The
                            ' cache starts at 0 per company, so a null or 0 code on the first
                            ' accounts keeps vrDescrHist "".
                            vrDescrHist = fGetDescrComplHist(CStr(IsDBNullToDouble(dset.Fields("ccoCodComplHistorico").Value)))
                            ' CShort raises an error for a code above 32767, which goes to the
                            ' Erros handler.
                            lGrupoCompl = CShort(IsDBNullToDouble(dset.Fields("ccoCodComplHistorico").Value))
                        End If

                        ' 18/03/2015 - para CST0033 e CST0006 acrescenta o Número da Filial geradora da Contabilização no DescrComplHist
                        If P_CstGlb = "CST0033" Or P_CstGlb = "CST0006" Or P_CstGlb = "CST0112" Then
                            ' Example: vrDescrHist "ABC" and filial 5 give "ABC * 5".
                            oLcCont.DescrComplHist = vrDescrHist & " * " & iFilialProc
                        Else
                            ' Other customer codes store the complementary text unchanged.
                            oLcCont.DescrComplHist = vrDescrHist

                        End If

                        ' salva o registro
                        '

                        If opContbl(2).Value = False And opGeracao(0).Value = True Then
                            ' Save argument: codes 14 and 15, and code 16 under CST0200, which
                            ' post result centers, are saved with 0. Every other code is saved
                            ' with 1.
                            If P_CstGlb = "CST0004" Or CT_TipoContabilização = 2 _
                            Or CT_TipoRateioProjeto <> 0 Then
                                ' 29/01/22
                                If (dset.Fields("cstCaractOrganiz").Value = 14 _
                                    Or dset.Fields("cstCaractOrganiz").Value = 15) _
                                    Or (dset.Fields("cstCaractOrganiz").Value = 16 _
                                    And P_CstGlb = "CST0200") Then
                                    ' Result-center entries go to the project-activity table with
                                    ' argument 0.
                                    oLcCont.SalvaProjAtiv(0)
                                Else
                                    oLcCont.SalvaProjAtiv(1)

                                End If
                            Else
                                ' The plain table always gets 1 in this branch.
                                oLcCont.Salva(1)
                            End If
                        Else
                            If opGeracao(0).Value = False Then
                                ' In report modes every entry uses Salva(1).
                                oLcCont.Salva(1)
                            Else
                                ' Direct generation with the plain table, split type 0 and a type
                                ' other than 2.
                                If CT_TipoRateioProjeto = 0 And CT_TipoContabilização <> 2 Then
                                    ' Same argument rule when the entries go to the plain table.
                                    If (dset.Fields("cstCaractOrganiz").Value = 14 _
                                        Or dset.Fields("cstCaractOrganiz").Value = 15) _
                                        Or (dset.Fields("cstCaractOrganiz").Value = 16 _
                                        And P_CstGlb = "CST0200") Then
                                        oLcCont.Salva(0)
                                    Else
                                        oLcCont.Salva(1)
                                    End If
                                Else
                                    If dset.Fields("cstCaractOrganiz").Value = 14 _
                                        Or dset.Fields("cstCaractOrganiz").Value = 15 Then
                                        oLcCont.SalvaProjAtiv(1)
                                    Else
                                        oLcCont.SalvaProjAtiv(1)
                                    End If
                                End If
                            End If
                        End If

                        ' Next summed group of the same account.
                        dsettrb.MoveNext()
                        DoEvents6()
                    Loop
                End If
Proximo1:
                ' Counts every account row, including those skipped by code or by the 25 and 26
                ' rule, so the bar reaches about 100 at the end.
                iQtdRegistrosProcessados = iQtdRegistrosProcessados + 1
                ' Progress percent is records done times ContgCalculo. Example: 50 of 200 accounts
                ' gives 25.
                CR_fSetProgresso("Geração Contabilização...Empresa: " & sCodEmpresaProc, 1, "Processando...", "Fase 2/2", CInt(iQtdRegistrosProcessados * ContgCalculo))
                ' Next account of the plan.
                dset.MoveNext()
            Loop

            '17/02/2020
            Select Case HSIS.CustomID
                ' For these codes with chkCtblDet checked, sMontaContabilDetalhe runs once per
                ' company after its entries are written.
                Case "CST0004", "CST0116", "DMS0000"
                    ' The detail is built only when the box is checked.
                    If chkCtblDet.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked Then
                        Call sMontaContabilDetalhe()
                    End If
            End Select

            ' vEmpresaProc is 1-based. The loop ends after its last company.
            If iCtEmpProc >= UBound6(vEmpresaProc, 1) Then
                ' The last company ends the loop. Otherwise the bar is reset for the next company.
                Exit Do
            Else
                ' The next pass increases iCtEmpProc and clears that company's tables.
                CR_sResetProgresso()
            End If
        Loop
        ' Final reset after the last company.
        CR_sResetProgresso()
        ' Exibe o cursor normal
        DoEvents6()

        ' ---
        ' prepara a impressão
        '
        If opGeracao(0).Value = False Then
            ' The summary report is printed only in the report modes. Its file is chosen by
            ' opGeracao(1), opGeracao(2), and otherwise the project layout.
            Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
            ' The report filters by HSIS.CodEmpresa. This matches the data because report modes
            ' accept only sheets of the current company.
            sSelFormula = "{CONTA_ESTRUTURA.cstCodEmpresa} = '" & P_EmpPlnContbl & "' and {CONTA_ESTRUTURA.cstCodPlanoContas} = '" & vrTpPlanoUtl & "'"
            ' The competence is written unquoted, as a number.
            sSelFormula = sSelFormula & " AND {LANCAMENTO_CONTABIL.lctCodEmpresa} = '" & HSIS.CodEmpresa _
            & "' AND  {LANCAMENTO_CONTABIL.lctDataCompet} = " & llCompetencia
            ' Keeps rows whose cost center company is blank, since a center code may stand for a
            ' filial.
            If opGeracao(2).Value = True Then
                ' 25/10/2012 acrescenta um qdo centro de custo for zero antes tirar zero pois a centro de custo pode ter o 0 representando filial
                sSelFormula = sSelFormula & " AND {CENTRO_CUSTO.ccuCodEmpresa} in ['" & P_EmpCCusto & "', '']"

            End If
            ' The selection formula is applied before the file name is chosen.
            Report1.SelectionFormula = sSelFormula
            ' Quotes in the company name are doubled so that the formula literal stays closed.
            Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
            ' The masks built from the edited masks are passed as report formulas 1 and 2.
            Report1.SetFormula("maskImpCtaEstrut= '" & sMaskCta & "'", 1)
            Report1.SetFormula("maskImpCCu= '" & sMaskCCusto & "'", 2)
            Report1.SetFormula("DtCompetAux= '" & lsDtCompet & "'", 3)
            ' The plan shown on the report is the text of the auxiliary plan field.
            Report1.SetFormula("PlanoContas= '" & txTpPlanoAux.Text & "'", 4)

            ' 08/04/2013
            If opGeracao(1).Value = True Then
                ' CR_f76MontaNomeExterno builds the report file name from a base name. Options 1
                ' and 2 pick two layouts, and any other report option uses the project layout.
                Report1.ReportFileName = CR_f76MontaNomeExterno("rrctfi", False, 0)
            ElseIf opGeracao(2).Value = True Then
                Report1.ReportFileName = CR_f76MontaNomeExterno("rrctcc", False, 0)
            Else
                Report1.ReportFileName = CR_f76MontaNomeExterno("rrctpr", False, 0)
            End If
            '

            If Not Report1.Action(1) Then
                ' A failed print shows the report's error code and message, and the routine still
                ' finishes normally.
                iResp = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
            End If

            ' limpa as tabelas auxiliares
            '
            sql = "DELETE FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = '" & P_EmpPlnContbl & "'"
            sql = sql & " AND cstCodPlanoContas = '" & vrTpPlanoAux & "'"
            sql = "DELETE FROM CONTA_CONTABIL WHERE ccoCodEmpresa = '" & P_EmpPlnContbl & "'"
            sql = sql & " AND ccoCodPlanoContas = '" & vrTpPlanoAux & "'"
            sql = "DELETE FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodEmpresa = '" & P_EmpRubrica _
            & "'"
            sql = sql & " AND gcoCodGrupo = " & vrCodGrupo
            sql = sql & " AND gcoCodPlanoContas = '" & vrTpPlanoAux & "'"
            sql = "DELETE FROM LANCAMENTO_CONTABIL WHERE lctCodEmpresa = '" & HSIS.CodEmpresa _
            & "'"
        Else
            ' 19/08/2008
            MsgBox6("Rotina concluída com sucesso!", _
                   vbInformation, Me.Caption)
        End If
        ' Reached only on normal completion. The GoTo Saida and Exit Sub paths do not record the
        ' audit entry.
        oAudit.CR_Registra("Geração da Contabilização/Compet.:" & txeCompet.FormattedText)

' Saida is the shared exit for the GoTo jumps and for the error handler. It restores the default
' pointer.
Saida:
        ' Exibe o cursor normal
        Screen6.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        ' Exit Sub keeps normal completion from falling into Erros.
        Exit Sub

Erros:
        ' CR_TrataErros result 4 retries the failing statement and 5 continues with the next one.
        ' Anything else resets the progress bar and leaves through Saida.
        iResp = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Geração Contabilização")
        ' Result 4 repeats the statement that failed, and result 5 goes on with the next one.
        Select Case iResp
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        ' Any other result resets the progress bar before leaving.
        CR_sResetProgresso()
        ' Resume Saida clears the error state and goes to the shared exit.
        Resume Saida
        Resume
    End Sub
#End Region

End Class
