''' <summary>
''' A form that prints the payment receipt report for the current payroll (company, competence,
''' sheet type and validity period taken from shared RT_ and HSIS values), optionally narrowed by
''' branch, one person or a lotação/GPS code or range. Picklist and person-selector events fill the
''' form's fields. sImprime then reads those fields, and for every choice but the single-person one
''' it may first scan the payroll detail rows to collect people whose net is zero. It then builds a
''' report selection formula that mirrors the SQL filter, excludes those people, sets report
''' formulas, logs the main report and subreports on and runs it. If the report rejects the first
''' set of formulas, sImprime retries once after clearing formulas 0 to 13.
''' </summary>
Friend Class f77ReciboPagtoImp
	Inherits VBLibrary.VB6Form
	
	
	''' <summary>
	''' Person code chosen in the CRMATR1 selector, used when option 3 is active; set to -1 when the
	''' selector reports no valid choice.
	''' </summary>
	Private lCodPessoa As Integer
	''' <summary>
	''' Branch number from cbFilial's ItemData, or -1 when nothing is selected; it feeds both the
	''' branch filter and the lotação/GPS filter.
	''' </summary>
	Private iNroFilial As Short
	''' <summary>
	''' Detail code of the chosen receipt layout from picklist 1; sImprime passes it to
	''' CR_f76GetNomeExtRel to obtain the report file name.
	''' </summary>
	Private semdCodRelat As String = ""
	Private sLotac As String = ""
	Private nroPrm As Short
	
	Private Report1 As CRRelMgr80.CRGerenciadorRelatorios = New CRRelMgr80.CRGerenciadorRelatorios()
	
	''' <summary>
	''' Recordset shared by the zero-net scan and Form_Unload; it is closed before each reuse so a
	''' second print does not start from a still-open cursor.
	''' </summary>
	Private dsettrb As ADODB.Recordset
	''' <summary>
	''' 1 when module 6 option 8 returns "1", meaning lotação; 2 otherwise, meaning GPS. It decides
	''' the picklist contents and the captions.
	''' </summary>
	Private iMetodoRateio As Short
	
	
    ''' <summary>
    ''' ListIndex -1 means no branch is selected, and -1 is then stored as the branch number.
    ''' </summary>
    Private Sub cbFilial_Click() Handles cbFilial.Click
		If cbFilial.ListIndex = -1 Then
			iNroFilial = - 1
		Else
			iNroFilial = cbFilial.ItemData(cbFilial.ListIndex)
		End If
	End Sub
	
	
	''' <summary>
	''' Builds and runs the receipt report; every exit passes through Finaliza_Impressao or
	''' Trata_Erro, which reset the progress bar and the mouse pointer.
	''' </summary>
	Private Sub sImprime()
		
		On Error GoTo Trata_Erro
		
		Dim I As Short
		Dim iRel As Short
		Dim nroReg As Short
		Dim sNomRelat As String = ""
		Dim sNomSubRel As String = ""
		Dim iSubRel As Short
		Dim sCab2 As String = ""
		Dim sFROM As String = ""
		Dim sOrderBy As String = ""
		Dim sSelect As String = ""
		Dim iNumMatric As Integer
		Dim fQtdMatric As Single
		Dim lContReg As Integer
		Dim lNumMatric As Integer
		Dim bTodoLotZero As Boolean
		Dim bExisteRubCalc As Boolean
		Dim vvLiquidosZero As String = ""
		Dim iLqZero As Short

        ' A layout must be picked first because its code supplies the report file name; focus
        ' moves to the layout picklist button.
        If txNmRel.Text = "" Then
            oErr.CR_Msg(24, vbInformation, "Crítica")
            cmdPLst(1).SetFocus()
            Exit Sub
        End If

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        ' The single-person option skips the zero-net scan, so iLqZero stays 0 and no person is
        ' excluded later.
        If optOpc(3).Value = True Then
            GoTo Pula1
        End If

        ' A result of 0 disables the zero-net exclusion; 1 excludes a person whose rubric 999 is
        ' zero; any other value also requires all other P/D rubrics to be zero.
        iLqZero = oModObj.CR_fGetLiqZeroFolha(P_EmpTpFolha, RT_sTpFolha)

        If iLqZero <> 0 Then

            'em relação ao relatório Recibo de Pagamento
            sFROM = " FROM (((FICHAFINANC_HEADER H INNER JOIN FICHAFINANC_DETALHE D"
            sFROM = sFROM & " ON H.fihCodPessoa=D.finCodPessoa AND H.fihDataCompet=D.finDataCompet"
            sFROM = sFROM & "  AND H.fihTipoFolha=D.finTipoFolha AND H.fihTipoFolhaSecund=D.finTipoFolhaSecund"
            sFROM = sFROM & "  AND H.fihDtInicVigencia=D.finDtInicVigencia "
            sFROM = sFROM & "  AND H.fihCaracFolha=D.finCaracFolha)"
            sFROM = sFROM & " INNER JOIN RUBRICA R"
            sFROM = sFROM & "  ON D.finCodigoRubrica=R.rubCodigoRubrica)"
            sFROM = sFROM & " INNER JOIN RATEIO_LOTAC RL"
            sFROM = sFROM & " ON D.finCodPessoa=RL.rtlCodPessoa AND D.finDataCompet=RL.rtlDataCompet"
            sFROM = sFROM & "  AND D.finTipoFolha=RL.rtlTipoFolha AND D.finTipoFolhaSecund=RL.rtlTipoFolhaSecund"
            sFROM = sFROM & "  AND D.finDtInicVigencia=RL.rtlDtInicVigencia "
            sFROM = sFROM & "  AND D.finCaracFolha=RL.rtlCaracFolha"
            sFROM = sFROM & "  AND D.finCodigoRubrica=RL.rtlCodigoRubrica)"

            ' The $[...], % and @ markers are not final SQL; oSQL.CR_Traduz turns the text into
            ' CR_SQLGerado, which is what gets executed.
            sFROM = sFROM & " WHERE H.fihCodEmpresa =$[" & HSIS.CodEmpresa & "] AND"
            sFROM = sFROM & " (D.finCodigoRubrica = %" & 999
            sFROM = sFROM & " OR (R.rubTipo = $[P] OR R.rubTipo = $[D]))"


            ' When RT_iTipoFlCalc is 2, the query matches only competence, secondary sheet type
            ' and character, without the validity dates.
            If RT_iTipoFlCalc <> 2 Then
                sFROM = sFROM & " AND H.fihTipoFolhaSecund = $[" & RT_sTpFolha
                sFROM = sFROM & "] AND H.fihDataCompet = %" & RT_lCompetencia
                sFROM = sFROM & " AND H.fihDtInicVigencia = @" & RT_dDtIniVig
                sFROM = sFROM & " AND H.fihDtFimVigencia = @" & RT_dDtFimVig
                sFROM = sFROM & " AND H.fihCaracFolha = %" & RT_iFolhaComplem
            Else
                sFROM = sFROM & " AND H.fihTipoFolhaSecund = $[" & RT_sTpFolha
                sFROM = sFROM & "] AND H.fihDataCompet = %" & RT_lCompetencia
                sFROM = sFROM & " AND H.fihCaracFolha = %" & RT_iFolhaComplem
            End If


            ' These branches must stay in step with the selection formula built after Pula1, or
            ' the excluded list would be computed over different people than the report prints.
            If optOpc(1).Value = True Then
                sFROM = sFROM & " AND H.fihNroFilial = %" & iNroFilial
            ElseIf optOpc(3).Value = True Then
                sFROM = sFROM & " AND H.fihCodPessoa = %" & lCodPessoa
            ElseIf (optOpc(5).Value And Trim(txCodGRPS.Text) <> "" And (Trim(txCodGRPS2.Text) = "")) Then
                sFROM = sFROM & " AND RL.rtlNroFilial = %" & iNroFilial & " AND RL.rtlCodLotacao = $[" & txCodGRPS.Text & "]"
            ElseIf (optOpc(5).Value And Trim(txCodGRPS.Text) <> "" And (Trim(txCodGRPS2.Text) <> "")) Then
                sFROM = sFROM & " AND RL.rtlNroFilial = %" & iNroFilial & " AND RL.rtlCodLotacao >= $[" & txCodGRPS.Text & "] " & _
                                " AND RL.rtlCodLotacao <= $[" & txCodGRPS2.Text & "]"
            End If

            sOrderBy = " ORDER BY H.fihCodPessoa ASC"

            sSelect = "SELECT COUNT(*) AS C "

            With oSQL

                ' The count runs first, only to size the progress bar and to stop early when
                ' nothing matches.
                If .CR_Traduz(sSelect & sFROM, False) = True Then
                    If Not dsettrb Is Nothing AndAlso dsettrb.State <> ADODB.ObjectStateEnum.adStateClosed Then dsettrb.Close()
                    dsettrb = HSIS.BDConexao.Execute(.CR_SQLGerado, , 0)
                Else
                    Call oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Verificação Líquidos Zerados", 0)

                    GoTo Finaliza_Impressao
                End If

            End With

            ' The count is of detail rows, not of people, because each person usually has several
            ' rubric rows.
            iNumMatric = dsettrb.Fields("c").Value

            ' Stopping here also avoids a division by zero in the progress step below.
            If iNumMatric = 0 Then
                Call oErr.CR_ExibeErros(289, "", vbCritical, "Crítica", 1)
                GoTo Finaliza_Impressao
            End If

            ' Percent per row: with 400 rows each row adds 0.25, so after 200 rows the bar shows
            ' CShort(200 * 0.25) = 50.
            fQtdMatric = 100 / iNumMatric
            lContReg = 0
            Call CR_fSetProgresso("Verificação Líquidos Zerados...", 2, "Inicializando... ", "", 0)

            sSelect = "SELECT  D.*"
            dsettrb.Close()

            With oSQL
                If .CR_Traduz(sSelect & sFROM & sOrderBy, False) = True Then
                    dsettrb = HSIS.BDConexao.Execute(.CR_SQLGerado, , 0)
                Else
                    Call oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Verificação Líquidos Zerados", 0)
                    GoTo Finaliza_Impressao

                End If
            End With

            vvLiquidosZero = ""
            ' Rows come ordered by person, so each pass of the outer loop consumes one person's
            ' consecutive rows and then decides whether that person joins the exclusion list.
            Do While Not dsettrb.EOF
                lNumMatric = dsettrb.Fields("finCodPessoa").Value
                bTodoLotZero = False
                bExisteRubCalc = True
                ' The inner loop stops when the person code changes, leaving the recordset on the
                ' next person's first row for the outer loop.
                Do While lNumMatric = dsettrb.Fields("finCodPessoa").Value
                    ' Rubric 999 is treated as the net; a zero there marks the person as zero-net.
                    If dsettrb.Fields("finCodigoRubrica").Value = 999 Then
                        If oLib.CR_fFormataValor(dsettrb.Fields("finValorMonetario").Value) = 0 Then
                            'se líquido = 0 então setar como
                            'todo líquido zero
                            bTodoLotZero = True
                        End If
                    Else
                        ' Any other rubric with a nonzero value clears bExisteRubCalc, so under
                        ' the stricter mode that person is kept.
                        If oLib.CR_fFormataValor(dsettrb.Fields("finValorMonetario").Value) <> 0 Then
                            'se existir último líquido encontrado
                            'não deve ter mais rubrica cálculo ou
                            'pode ter mas com valor zero
                            bExisteRubCalc = False
                        End If
                    End If

                    lContReg = lContReg + 1

                    Call CR_fSetProgresso("Verificação Líquidos Zerados...", 1, "Processando...", "", CShort(lContReg * fQtdMatric))
                    dsettrb.MoveNext()
                    ' Leaving at EOF is required because the inner loop's condition would
                    ' otherwise read a field past the last row.
                    If dsettrb.EOF Then
                        Exit Do
                    End If
                    VBLibrary.VB6Methods.DoEvents6()
                Loop
                ' Example: a person with rubric 999 = 0 and one P rubric = 150 is excluded when
                ' iLqZero is 1 but kept in the other mode. The list grows as comma-separated
                ' codes, such as 12,57,90.
                If (iLqZero = 1) Then
                    'líquido folha
                    If bTodoLotZero = True Then
                        If Trim(vvLiquidosZero) = "" Then
                            vvLiquidosZero = lNumMatric
                        Else
                            vvLiquidosZero = vvLiquidosZero & "," & lNumMatric
                        End If
                    End If

                Else
                    'líquido zero
                    If (bTodoLotZero = True And bExisteRubCalc = True) Then
                        If Trim(vvLiquidosZero) = "" Then
                            vvLiquidosZero = lNumMatric
                        Else
                            vvLiquidosZero = vvLiquidosZero & "," & lNumMatric
                        End If
                    End If
                End If

            Loop

            Call CR_sResetProgresso()
            Me.Refresh()

        End If
' Retry entry point as well: after SAI clears formulas, control comes back here and the whole
' selection is rebuilt.
Pula1:
        Call CR_s77SetRPreviewDim(Report1, Me.Caption)
        ' Resetting to the main report matters on retry, since the subreport loop leaves
        ' SubreportToChange pointing at the last subreport.
        Report1.SubreportToChange = ""
        Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)

        sNomRelat = oModObj.CR_f76GetNomeExtRel("RECPAGTO", semdCodRelat)

        ' sCab2 uses report formula syntax, with {TABLE.field} references, quoted strings and
        ' Date(year, month, day); its first assignment discards any formula from an earlier pass.
        sCab2 = "{FICHAFINANC_HEADER.fihCodEmpresa} = '" & HSIS.CodEmpresa & "'"
        sCab2 = sCab2 & " and {LOTACAO.lotCodEmpresa} in ['" & P_EmpLotac & "', ''] "
        sCab2 = sCab2 & " and {FICHAFINANC_HEADER.fihDataCompet} =" & RT_lCompetencia
        sCab2 = sCab2 & " and {FICHAFINANC_HEADER.fihTipoFolhaSecund} = '" & RT_sTpFolha & "'  "

        ' Example: a start date of the 5th of March of a given year becomes Date(year,3,5); the
        ' period start is a lower bound here, not an exact match as in the SQL.
        sCab2 = sCab2 & " and {FICHAFINANC_HEADER.fihDtInicVigencia} >= " & "Date(" & _
                               Year(RT_dDtIniVig) & "," & Month(RT_dDtIniVig) & "," & _
                               Day(RT_dDtIniVig) & ") "

        sCab2 = sCab2 & " and {FICHAFINANC_HEADER.fihCaracFolha} = " & RT_iFolhaComplem

        If optOpc(1).Value = True Then
            sCab2 = sCab2 & " and {FICHAFINANC_HEADER.fihNroFilial} = " & iNroFilial
        ElseIf optOpc(3).Value = True Then
            sCab2 = sCab2 & " and {FICHAFINANC_HEADER.fihCodPessoa} =" & lCodPessoa
        ElseIf (optOpc(5).Value And Trim(txCodGRPS.Text) <> "" And (Trim(txCodGRPS2.Text) = "")) Then
            sCab2 = sCab2 & " AND {RATEIO_LOTAC.rtlNroFilial} = " & iNroFilial & " and {RATEIO_LOTAC.rtlCodLotacao} = '" & txCodGRPS.Text & "'"
        ElseIf (optOpc(5).Value And Trim(txCodGRPS.Text) <> "" And (Trim(txCodGRPS2.Text) <> "")) Then
            sCab2 = sCab2 & " AND {RATEIO_LOTAC.rtlNroFilial} = " & iNroFilial & " and {RATEIO_LOTAC.rtlCodLotacao} >= '" & txCodGRPS.Text & "' and {RATEIO_LOTAC.rtlCodLotacao} <= '" & txCodGRPS2.Text & "'"
        End If

        ' The end-of-validity bound is omitted for calculation type 2, matching the SQL filter.
        If RT_iTipoFlCalc <> 2 Then
            sCab2 = sCab2 & " and  {FICHAFINANC_HEADER.fihDtFimVigencia} <= Date(" & _
                               Year(RT_dDtFimVig) & "," & Month(RT_dDtFimVig) & "," & _
                               Day(RT_dDtFimVig) & ")"
        End If


        ' People found by the scan are removed with NOT IN; an empty list adds nothing, so
        ' everyone matching the filter prints.
        If iLqZero <> 0 Then
            If Trim(vvLiquidosZero) <> "" Then
                sCab2 = sCab2 & " and Not ({FICHAFINANC_HEADER.fihCodPessoa} IN [" & vvLiquidosZero & "])"
            End If
        End If

        With Report1
            .SelectionFormula = sCab2

            ' iRel is 0 on the first pass and 1 after a retry; only the first pass sets formulas 0
            ' to 16, including the company name with its quotes doubled and the two free-text
            ' messages.
            If iRel = 0 Then
                .SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
                .SetFormula("I_sCodEmp= '" & HSIS.CodEmpresa & "'", 1)
                .SetFormula("P_EmpLotac= '" & P_EmpLotac & "'", 2)
                .SetFormula("P_EmpCCusto= '" & P_EmpCCusto & "'", 3)
                .SetFormula("P_EmpCargo= '" & P_EmpCargo & "'", 4)
                .SetFormula("P_EmpTabSalar= '" & P_EmpTabSalar & "'", 5)
                .SetFormula("P_EmpPrest= '" & P_EmpPrest & "'", 6)
                .SetFormula("P_EmpPlnContbl= '" & P_EmpPlnContbl & "'", 7)
                .SetFormula("P_EmpRubrica= '" & P_EmpRubrica & "'", 8)
                .SetFormula("P_EmpTpFolha= '" & P_EmpTpFolha & "'", 9)
                .SetFormula("P_EmpHorar= '" & P_EmpHorar & "'", 10)
                .SetFormula("P_EmpBenef= '" & P_EmpBenef & "'", 11)
                .SetFormula("P_EmpEquip= '" & P_EmpEquip & "'", 12)
                .SetFormula("P_EmpExMed= '" & P_EmpExMed & "'", 13)

                .SetFormula("DtCompetAux= '" & RT_lCompetencia & "'", 14)

                .SetFormula("FMens1= '" & Trim(txMens1.Text) & "'", 15)
                .SetFormula("FMens2= '" & Trim(txMens2.Text) & "'", 16)


            End If

            ' Formula slot 17 is set only for this custom ID, independently of iRel.
            If HSIS.CustomID = "CST0040" Then
                .SetFormula("NroPosLot= " & nroReg, 17)
            End If

            .ReportFileName = sNomRelat
            ' Each subreport needs its own logon with the same connection data as the main report.
            For iSubRel = 0 To .GetNSubreports - 1
                sNomSubRel = .GetNthSubreportName(iSubRel)
                .SubreportToChange = sNomSubRel
                .LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
            Next iSubRel

            ' When Action(1) returns True the routine just finishes; otherwise CodErro chooses the
            ' message.
            If .Action(1) Then
                GoTo Finaliza_Impressao
            End If

            Select Case .CodErro
                Case 20504
                    oErr.CR_Msg(218, vbCritical, "Impressão")
                    GoTo Finaliza_Impressao
                Case 20506
                    oErr.CR_Msg(216, vbCritical, "Impressão")
                    GoTo Finaliza_Impressao
                ' Code 20510 on the first pass triggers one retry without the company formulas; on
                ' the second pass it shows message 217 and stops, so the retry cannot loop.
                Case 20510
                    If iRel = 0 Then
                        GoTo SAI
                    Else
                        oErr.CR_Msg(217, vbInformation, "Impressão")
                        GoTo Finaliza_Impressao
                    End If

                Case Else
                    Call oErr.CR_ExibeErros(.CodErro, .MsgErro, vbCritical, "Impressão", 0)
                    GoTo Finaliza_Impressao
            End Select
        End With

Finaliza_Impressao:

        Call CR_sResetProgresso()

        Me.Refresh()
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Trata_Erro:

        oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Impressão")

        Call CR_sResetProgresso()

        Me.Refresh()
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

SAI:

        ' Only slots 0 to 13 are blanked, so competence and the message formulas (14 to 16) keep
        ' whatever the report manager already holds.
        For I = 0 To 13
            Call Report1.SetFormula("", I)
        Next I

        iRel = 1
        GoTo Pula1

    End Sub

    ''' <summary>
    ''' Configures the shared picklist PL1 for the button that was pressed; Indice travels with it
    ''' so PL1_Change knows which field to fill.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        PL1.Tipo = CRPLst80.crEnumTipoPickList.crPLPadrao
        PL1.Indice = Index
        ' Index 0 lists lotações for the current branch and user, 1 lists the receipt layouts, 3
        ' and 6 list initial and final codes, and 5 lists the lotação structure.
        Select Case Index
            Case 0
                PL1.Tipo = CRPLst80.crEnumTipoPickList.crPLLotacao
                PL1.Titulo = "Lotação"
                PL1.CodEmpresa = HSIS.CodEmpresa
                PL1.NroFilial = iNroFilial
                PL1.Restricao = oModObj.CR_TipoRestricao
                PL1.UserGrupo = HSIS.UsrNivel
                PL1.UserID = HSIS.UsrNome
            Case 1
                PL1.Tipo = CRPLst80.crEnumTipoPickList.crPLPadrao
                PL1.Titulo = "Recibos de Pagamento"
                PL1.Campo1 = "rldCodDetal"
                PL1.Campo2 = "rldDenominacao"
                PL1.Sql = "RELDOC_DETAL WHERE rldCodIdent='RECPAGTO'"
                PL1.SqlOrdCod = "ORDER BY rldCodDetal ASC"
                PL1.SqlOrdAlfa = "ORDER BY rldDenominacao ASC"
            Case 3
                ' Indices 3 and 6 list lotações when the apportionment method is 1 and GPS codes
                ' otherwise, matching the captions set in Form_Load.
                If iMetodoRateio = 1 Then
                    PL1.Titulo = "Lotação"
                    PL1.Campo1 = "lotCodLotacao"
                    PL1.Campo2 = "lotDenominacao"
                    PL1.Sql = "LOTACAO WHERE lotCodEmpresa='" & P_EmpLotac & "' AND lotHabilitado=0"
                    PL1.SqlOrdCod = "ORDER BY lotCodLotacao ASC"
                    PL1.SqlOrdAlfa = "ORDER BY lotDenominacao ASC"
                Else
                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crPLPadrao
                    PL1.Titulo = "Grps"
                    PL1.Campo1 = "grpCodGRPS"
                    PL1.Campo2 = "grpDenominacao"
                    PL1.Sql = "GPRS WHERE grpCodEmpresa='" & HSIS.CodEmpresa & "' AND (grpHabilitado = 0 OR grpHabilitado Is Null)"
                    PL1.SqlOrdCod = "ORDER BY grpCodGRPS ASC"
                End If
            Case 5
                PL1.Titulo = "Estrutura Lotação"
                PL1.Campo1 = "eslLotacaoNroSeql"
                PL1.Campo2 = "eslLotacaoDenominacao"
                PL1.Sql = "ESTRUTURA_LOTACAO"
                PL1.SqlOrdCod = "ORDER BY eslLotacaoNroSeql ASC"
                PL1.SqlOrdAlfa = "ORDER BY eslLotacaoDenominacao ASC"
            Case 6
                If iMetodoRateio = 1 Then
                    PL1.Titulo = "Lotação"
                    PL1.Campo1 = "lotCodLotacao"
                    PL1.Campo2 = "lotDenominacao"
                    PL1.Sql = "LOTACAO WHERE lotCodEmpresa='" & P_EmpLotac & "' AND lotHabilitado=0"
                    PL1.SqlOrdCod = "ORDER BY lotCodLotacao ASC"
                    PL1.SqlOrdAlfa = "ORDER BY lotDenominacao ASC"
                Else
                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crPLPadrao
                    PL1.Titulo = "Grps"
                    PL1.Campo1 = "grpCodGRPS"
                    PL1.Campo2 = "grpDenominacao"
                    PL1.Sql = "GPRS WHERE grpCodEmpresa='" & HSIS.CodEmpresa & "' AND (grpHabilitado = 0 OR grpHabilitado Is Null)"
                    PL1.SqlOrdCod = "ORDER BY grpCodGRPS ASC"
                End If
        End Select
        ' The hourglass set above is reset in PL1_Change or PL1_TrapError, once the picklist
        ' answers.
        PL1.Ativa()
    End Sub

    Private Sub CRMATR1_Erro(ByVal CodErro As Integer, ByVal Descricao As String, ByVal Onde As String, ByVal Tipo As Short) Handles CRMATR1.Erro
        Call oErr.CR_ExibeErros(CodErro, Descricao, vbCritical, "Seleção de Matrícula", Tipo)
    End Sub

    ''' <summary>
    ''' A successful selection enables and selects the single-person option; a failed one disables
    ''' it and falls back to option 0 if it was active.
    ''' </summary>
    Private Sub CRMATR1_Resposta(ByVal Status As Boolean) Handles CRMATR1.Resposta
        VBLibrary.VB6Methods.DoEvents6()
        If Status Then
            With CRMATR1
                lCodPessoa = .CR_oCodPessoa
            End With
            CType(optOpc(3), System.Windows.Forms.Control).Enabled = True
            optOpc(3).Value = True
        Else
            lCodPessoa = -1
            CType(optOpc(3), System.Windows.Forms.Control).Enabled = False
            If optOpc(3).Value Then
                optOpc(0).Value = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the toolbar keys SAI, which closes the form, and IMPRIME, which prints; any error
    ''' reaching here is shown and the pointer restored.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo Trata_Erro
        Select Case button.Key
            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub
            Case "IMPRIME"
                sImprime()
        End Select
Finaliza:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub
Trata_Erro:
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Finaliza
    End Sub

    ''' <summary>
    ''' Reads module 6 option 8 to choose the apportionment method, then switches oOpcMgr back to
    ''' the current module before reading option 0, so later readers see the right module.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load
        setaHelpContextID(Me)
        Me.Icon = CType(FMDI, VBLibrary.VB6Form).Icon
        CR_s76CenterForm(Me)
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios()
        CR_s77SetRPreviewDim(Report1, Me.Caption)
        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0000001")
        With oOpcMgr
            .CR_NroModulo = 6
            I_sArgRet = .CR_GetValorOpcao(8)
            If I_sArgRet = "1" Then
                iMetodoRateio = 1
            Else
                iMetodoRateio = 2
            End If
            .CR_NroModulo = HSIS.NroModulo
            I_sArgRet = .CR_GetValorOpcao(0)
        End With
        If iMetodoRateio = 1 Then
            Me.Caption = Me.Caption & "   *** Lotação "
            lblLotGPS.Caption = "Lotação Inicial"
            lblLotGPS2.Caption = "Lotação Final"
            optOpc(5).Caption = "Lotação Específica"
        Else
            Me.Caption = Me.Caption & "   *** GPS ***"
            lblLotGPS.Caption = "GPS Inicial"
            lblLotGPS2.Caption = "GPS Final"
            optOpc(5).Caption = "GPS Específica"
        End If
        oModObj.CR_sCarregaFiliais(cbFilial, 2)
        lblGPS.Caption = ""
        lblGPS2.Caption = ""
        ' Counts this form as an active generation process; Form_Unload decrements the counter, so
        ' the two must stay paired.
        I_ProcGeracaoAtivo = I_ProcGeracaoAtivo + 1
        With MATRIC
            .Cadastro = CRSelMat80.crEnumTipoCadastro.crCadTodos
            .Pessoa = CRSelMat80.crEnumTipoPessoa.crPesTodas
            .Situacao = CRSelMat80.crEnumUltimaSituacao.crSitTodas
            .PermiteSelecao = True
            .TituloQuadro = "Emissão Individual"
        End With
        ' If the person selector cannot start, the form closes itself right after loading.
        If Not CR_fStartMATRIC(CRMATR1) Then
            VBLibrary.VB6Methods.Unload6(Me)
        End If
    End Sub

    ''' <summary>
    ''' Errors are ignored so that closing a recordset that was never opened cannot prevent the
    ''' counter decrement.
    ''' </summary>
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        On Error Resume Next
        dsettrb.Close()
        dsettrb = Nothing
        I_ProcGeracaoAtivo = I_ProcGeracaoAtivo - 1
    End Sub

    ''' <summary>
    ''' A cancelled or failed pick clears only the initial or final code and its label; the layout
    ''' and other fields are left unchanged.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        If Not Status Then
            Select Case Indice
                Case 3
                    txCodGRPS.Text = ""
                    lblGPS.Caption = ""
                Case 6
                    txCodGRPS2.Text = ""
                    lblGPS2.Caption = ""
            End Select
            Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If
        Select Case Indice
            Case 1
                ' Stores the layout code for the file-name lookup and shows its name; sImprime
                ' refuses to run while this text is empty.
                semdCodRelat = PL1.Retorno1
                txNmRel.Text = PL1.Retorno2
            Case 3
                txCodGRPS.Text = PL1.Retorno1
                lblGPS.Caption = PL1.Retorno2
                ' Picking either lotação/GPS code also selects option 5, so the code filter is
                ' applied without a separate click.
                optOpc(5).Value = True
            Case 6
                txCodGRPS2.Text = PL1.Retorno1
                lblGPS2.Caption = PL1.Retorno2
                optOpc(5).Value = True
        End Select
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub
End Class
