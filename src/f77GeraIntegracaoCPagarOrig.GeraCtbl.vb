' Turns payroll results for one competence into accounts-payable integration records, in three
' phases started by one button click. After checking the form and copying the checked payment
' species and payroll sheets from the two grids into form-level arrays, it fixes a run key
' (DataChave/HoraChave) that every phase writes or searches by. Phase 1 sums payroll values per
' person, subgroup, project and cost center, splits them by cost-center participation and then by
' account percentage, and saves work rows through oCtTrab. Phase 2 regroups those work rows per
' payment species and account into detail rows (oMovFDet) and one header (oMovFHea), advances the
' species title number and may send MAPI emails; phase 3 flags the source payroll rows as
' integrated. Trata_Erro undoes by the same key: it removes the header, steps title numbers back
' and clears the flags phase 3 set, unless iErrcode shows a species had just been finished.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports VBLibrary
Imports VBLibrary.VB6Methods
Imports VBLibrary.VB6ArrayMethods
Imports VisualBasic6_Support

Partial Friend Class f77GeraIntegracaoCPagarOrig
	Inherits VBLibrary.VB6Form

	''' <summary>
	''' Order matters: checks and array loading, then masks and account structures, then the run
	''' key, and only then phases 1, 2 and 3. Phase 2 reads only rows saved under the key that phase
	''' 1 used.
	''' </summary>
	Private Sub cmdGeraCtbl_Click() Handles cmdGeraCtbl.Click

		' Progress step per record, 100 divided by the record count. With 4 records it is 25, so
		' the bar reads 25, 50, 75, 100.
		Dim bar100 As Single
		' Sum of the cost-center shares handed out so far for the current group of rows. The last
		' share is the value minus this sum, so rounding leftovers land on it.
		Dim rVlrRateado As Double
		' Sum of the participation percentages already seen. When adding the current row's
		' percentage gives 100, this row gets the remainder and the accumulators reset.
		Dim rSomaPerc As Double
		' Sum of the account-level shares handed out so far, the second split that works like
		' rVlrRateado.
		Dim rSomaMultRateio1 As Double
		' Sum of the account percentages (vtPercentual) already used, reset when a row completes
		' 100.
		Dim rSomaMultRateio As Double
		' Keeps the result of the last fPsqFF call. It is set only when the person changes, so
		' later rows of the same person test the same value. On the CST0004 path it is never set.
		Dim iRet As Short
		Dim liNroPessoa As Integer
		Dim iErro As Short
		Dim i, j As Short
		Dim iNroTrbs As Short
		Dim iNroTempFolhas As Short
		Dim iNroRegs As Integer
		Dim iTpFol As Short
		Dim rVLMRateado As Double
		Dim iQtd As Integer
		Dim vrVLM, vrVLR As Double
		Dim sMasc1Aux As String = ""
		Dim w_MascEdicao As String = ""
		Dim sMasc1 As String = ""
		Dim sMasc2Aux As String = ""
		Dim W_MascEdicaoMP As String = ""
		Dim sMasc2 As String = ""
		Dim sAux As String = ""
		Dim iAno, iMes, iUltDiaMes As Short
		Dim iNroFilG As Short
		Dim iLoop As Short
		Dim iLoop2 As Short
		Dim bGeraReg As Boolean
		Dim sCodGrupam As String = ""
		Dim sCPF As String = ""
		Dim sCOD_GDRAE As String = ""
		Dim sCodCalendario As String = ""
		Dim sDescrCalendario As String = ""
		Dim sCPFChf As String = ""
		Dim tr_cont As Integer
		Dim sDtProc As Object = Nothing
		Dim sDataBase As Object = Nothing
		Dim sSitProc As String = ""
		Dim sDescrSitCol As String = ""
		Dim vrVlrTotGer As Double
		Dim sFrom As String = ""
		Dim sGroup As String = ""
		Dim sWhere As String = ""
		Dim sNome1Aprov As String = ""
		Dim sEmailHum As String = ""
		Dim iTotEspEx As Short
		Dim sEmailApr As String = ""
		Dim sMsg As String = ""
		Dim iErrcode As Short
		Dim sPrincSint As String = ""
		' The payroll rows as phase 3 finds them, before it marks them; Nothing until then.
		Dim dsetMarca As Recordset

		' Any runtime error from here jumps to Trata_Erro. What the handler does there depends on
		' iErrcode and on whether dsetMarca has been filled.
		On Error GoTo Trata_Erro

		' The handler only tests for 2. Both 0 and 1 lead to the undo of the partial run.
		iErrcode = 0

		' An invalid competence stops the run before anything is written, and focus returns to the
		' first tab.
		If oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.CRCompetenciaInvalida Then
			iErro = oErr.CR_Msg(535, vbCritical, "Crítica")
			SSTab1.Tab = 0
			txeCompet.SetFocus()
			Exit Sub
		End If

		' On an open payroll, answering Yes to the message cancels the run and No carries on.
		If FolhaAberta Then
			iErro = oErr.CR_Msg(743, vbCritical + vbYesNo, "Crítica")
			If iErro = MsgBoxResult.Yes Then
				Exit Sub
			End If
		End If

		' The two payment-date limits are optional, but each one that is filled must be a valid
		' date.
		If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) <> "" Then
			If Not IsDate6(txeDataInicio.FormattedText) Then
				iErro = oErr.CR_Msg(22, vbInformation, "Crítica")
				SSTab1.Tab = 0
				txeDataInicio.SetFocus()
				Exit Sub
			End If
		End If
		If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataFinal)) <> "" Then
			If Not IsDate6(txeDataFinal.FormattedText) Then
				iErro = oErr.CR_Msg(22, vbInformation, "Crítica")
				SSTab1.Tab = 0
				txeDataFinal.SetFocus()
				Exit Sub
			End If
		End If
		' Only one limit filled is rejected in either direction. Both must be filled, or both left
		' empty.
		If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) <> "" And Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataFinal)) = "" Then
			iErro = oErr.CR_Msg(22, vbInformation, "Crítica")
			SSTab1.Tab = 0
			txeDataFinal.SetFocus()
			Exit Sub
		End If
		If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) = "" And Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataFinal)) <> "" Then
			iErro = oErr.CR_Msg(22, vbInformation, "Crítica")
			SSTab1.Tab = 0
			txeDataInicio.SetFocus()
			Exit Sub
		End If
		' datai and dataf are form-level. Empty values are later replaced by the first and last
		' day of the competence month.
		If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) <> "" Then
			datai = txeDataInicio.FormattedText
			dataf = txeDataFinal.FormattedText
		Else
			datai = ""
			dataf = ""
		End If

		' Plan type and group must both be chosen; focus goes to the matching picker button.
		If Trim(txTpPlano.Text) = "" Then
			iErro = oErr.CR_Msg(24, vbCritical, "Crítica")
			SSTab1.Tab = 0
			cmdPLst(0).SetFocus()
			Exit Sub
		End If

		If Trim(txDenomGrupo.Text) = "" Then
			iErro = oErr.CR_Msg(24, vbCritical, "Crítica")
			SSTab1.Tab = 0
			cmdPLst(1).SetFocus()
			Exit Sub
		End If

		' The processing date is always required, although phase 2 uses it only for species whose
		' FloutDtTitulo is not 0, 1 or 2.
		If Not IsDate6(txeDtProcessamento.FormattedText) Then
			iErro = oErr.CR_Msg(22, vbInformation, "Crítica")
			SSTab1.Tab = 0
			txeDtProcessamento.SetFocus()
			Exit Sub
		End If
		'********** Fim Testar Parametros *************

		'Especies de Pagamento selecionadas para exportacao
		iNroRegs = grEspPg.Rows - 1
		' First pass only counts rows whose column 2 shows picOk, so the array can be sized. The
		' second pass fills it.
		iNroTrbs = 0

		For j = 1 To iNroRegs
			grEspPg.Row = j
			grEspPg.Col = 2
			If grEspPg.CellPicture Is picOk.Picture Then
				iNroTrbs = iNroTrbs + 1
			End If
		Next j

		' The array is used from index 1; index 0 stays empty. The later query loops also start at
		' 1.
		ReDim vtCodEspecie(iNroTrbs)
		iNroTrbs = 0

		' The column is set back to 2 on every row because reading the code switches it to 0.
		For i = 1 To iNroRegs
			grEspPg.Row = i
			grEspPg.Col = 2
			If grEspPg.CellPicture Is picOk.Picture Then
				iNroTrbs = iNroTrbs + 1
				grEspPg.Col = 0
				vtCodEspecie(iNroTrbs) = grEspPg.Text
			End If
		Next i

		' With no species checked nothing can be exported, so the run stops here.
		If iNroTrbs = 0 Then
			iErro = oErr.CR_Msg(853, vbCritical, "Crítica")
			SSTab1.Tab = 0
			Exit Sub
		End If

		' vtCodEspecieProc collects the species whose header and title number have been saved. The
		' undo in Trata_Erro steps exactly these back.
		ReDim vtCodEspecieProc(0)
		iTotEspEx = 0

		'Folhas selecionadas para exportação
		iNroRegs = grCot.Rows - 1
		iNroTempFolhas = 0

		' Same two-pass pattern for the payroll sheets: count the checked rows, size five parallel
		' arrays, then fill them.
		For j = 1 To iNroRegs
			grCot.Row = j
			grCot.Col = 2
			If grCot.CellPicture Is picOk.Picture Then
				iNroTempFolhas = iNroTempFolhas + 1
			End If
		Next j

		ReDim vtCodFolha(iNroTempFolhas)
		ReDim vtDtInicVigencia(iNroTempFolhas)
		ReDim vtDtFimVigencia(iNroTempFolhas)
		ReDim vtTpFol(iNroTempFolhas)
		ReDim vtCaracFolha(iNroTempFolhas)

		iNroTempFolhas = 0

		For i = 1 To iNroRegs
			grCot.Row = i
			grCot.Col = 2
			If grCot.CellPicture Is picOk.Picture Then
				iNroTempFolhas = iNroTempFolhas + 1
				grCot.Col = 0
				' The sheet code is the text before the first dot plus the last two characters.
				' For example, "123.45" gives "12345". With no dot, InStr gives 0 and Left gets
				' length -1, which raises an error that goes to Trata_Erro.
				j = InStr(grCot.Text, ".")
				vtCodFolha(iNroTempFolhas) = VB.Left(grCot.Text, j - 1) & VB.Right(grCot.Text, 2)

				grCot.Col = 3
				vtDtInicVigencia(iNroTempFolhas) = grCot.Text
				grCot.Col = 4
				vtDtFimVigencia(iNroTempFolhas) = grCot.Text
				' Column 5 must stay selected through the type lookup, because the characteristic
				' on the next lines is computed from that column's text.
				grCot.Col = 5

				iTpFol = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(iNroTempFolhas)))
				vtTpFol(iNroTempFolhas) = iTpFol

				' The numeric characteristic depends on both the grid text and the sheet type just
				' looked up.
				vtCaracFolha(iNroTempFolhas) = CR_fCaracFolhaNum(grCot.Text, iTpFol)
			End If
		Next i

		' Unlike the species check, this exit leaves the tab as it is.
		If iNroTempFolhas = 0 Then
			iErro = oErr.CR_Msg(854, vbCritical, "Crítica")
			Exit Sub
		End If

		'********* Consistência de Lotação e Data contábil *************
		iErro = fVerVincLot()
		' -1 aborts quietly. 0 means some lotação has no cost-center link, and the user may still
		' go on by answering No.
		If iErro = -1 Then Exit Sub
		If iErro = 0 Then
			sAux = "Há Lotação sem vinculação com Centro de Custo."
			sAux = sAux & " Você deseja cancelar e revisar as vinculações?"
			iErro = MsgBox6(sAux, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Crítica")
			If iErro = MsgBoxResult.Yes Then Exit Sub
		End If
		'***************************************************************

		Screen6.MousePointer = VBRUN.MousePointerConstants.vbHourglass

		'****INICIO: TRATAMENTO DO PERIODO A SER GERADO E COMPETENCIA ANTERIOR DO CRITERIO*****
		iAno = VB.Left(lsDtCompet, 4)
		iMes = VB.Right(lsDtCompet, 2)
		' lsDtCompet holds year and month as yyyymm, split into iAno and iMes. dtInicio and dtFim
		' cover the whole competence month; dtFim is later the due-date base for species with
		' FloutDtTitulo 0.
		dtInicio = Format6("01" & "/" & Format6(iMes, "0#", 0, 0) & "/" & iAno, "dd/mm/yyyy", 0, 0)
		iUltDiaMes = oLib.CR_fUltimoDiaMes(iMes, iAno)
		dtFim = Format6(iUltDiaMes & "/" & Format6(iMes, "0#", 0, 0) & "/" & iAno, "dd/mm/yyyy", 0, 0)
		If Trim(datai) = "" Then
			datai = Format6("01" & "/" & Format6(iMes, "0#", 0, 0) & "/" & iAno, "dd/mm/yyyy", 0, 0)
			iUltDiaMes = oLib.CR_fUltimoDiaMes(iMes, iAno)
			dataf = Format6(Format6(iUltDiaMes, "0#", 0, 0) & "/" & Format6(iMes, "0#", 0, 0) & "/" & iAno, "dd/mm/yyyy", 0, 0)
		End If
		' Steps back one month, wrapping January to December of the year before. For year Y and
		' month 01 this gives year Y-1 and month 12, so compet_ant is the number formed by (Y-1)
		' followed by 12.
		iMes = iMes - 1
		If iMes < 1 Then
			iMes = 12
			iAno = iAno - 1
		End If
		compet_ant = CInt(CStr(iAno) & Format6(iMes, "0#", 0, 0))
		'****FIM: TRATAMENTO DO PERIODO A SER GERADO E COMPETENCIA ANTERIOR DO CRITERIO*****

		'Tipo de Plano de Contas a utilizar
		vrTpPlanoUtl = vrTpPlano

		'Obter Conta Contábil Mestra
		If oModObj.CR_fGetMascEdicao(16, "global", w_MascEdicao, sMasc1) > 0 Then
			iErro = MsgBox6("Não há máscara de edição para a Conta Contábil Mestra!", MsgBoxStyle.Critical, "Crítica")
			Exit Sub
		End If
		' Both edit masks must exist; a nonzero return from either lookup stops the run before any
		' data is read.
		If oModObj.CR_fGetMascEdicao(10, "global", W_MascEdicaoMP, sMasc2) > 0 Then
			iErro = oErr.CR_Msg(36, vbInformation, "Crítica")
			Exit Sub
		End If
		' Mask conversion: copying stops at the first space or after 30 characters, each "@"
		' becomes "X" and backslashes are dropped. For example, "@@\.@@" gives "XX.XX".
		For i = 1 To 30
			Select Case Mid(sMasc1, i, 1)
				Case " "
					Exit For
				Case "@"
					sMasc1Aux = sMasc1Aux & "X"
				Case "\"
				Case Else
					sMasc1Aux = sMasc1Aux & Mid(sMasc1, i, 1)
			End Select
		Next

		For i = 1 To 30
			Select Case Mid(sMasc2, i, 1)
				Case " "
					Exit For
				Case "@"
					sMasc2Aux = sMasc2Aux & "X"
				Case "\"
				Case Else
					sMasc2Aux = sMasc2Aux & Mid(sMasc2, i, 1)
			End Select
		Next

		'Carga das Estruturas de Contas a utilizar ****************
		iErro = fCargaCtaEstr()
		' After this call phase 1 reads the subgroup ranges vtCSGI/vtCSGF and the per-index arrays
		' vtCodContaEstrutMestra, vtPercentual, vtCodGrupamento and vtCodCentroResultado.
		If iErro = -1 Then
			Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
			Exit Sub
		End If
		'*********************************************************

		DataChave = Format6(Today, "dd/mm/yyyy", 0, 0)
		' The key has a resolution of one second, so two runs within the same second would
		' collide. The B1 check below handles that.
		HoraChave = Format6(TimeOfDay, "hh:mm:ss", 0, 0)

' DataChave and HoraChave are taken again while already in use, then act as the run key. The phase-2 query, header,
' details and undo all find the run by them.
B1:
		oCtTrab.DataGeracao = DataChave
		oCtTrab.HoraGeracao = HoraChave
		oCtTrab.DataHora = DataChave & HoraChave
		oCtTrab.CodEmpresa = HSIS.CodEmpresa
		oMovFHea.ID_DATA_GERACAO = DataChave
		oMovFHea.ID_HORA_GERACAO = HoraChave
		oMovFHea.ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa

		' When the work table or the header table already holds this key, the clock is read again
		' and checked again. This repeats until a free second is found.
		If oCtTrab.VerifChavePrinc() Or oMovFHea.VerifChavePrinc() Then
			DataChave = Format6(Today, "dd/mm/yyyy", 0, 0)
			HoraChave = Format6(TimeOfDay, "hh:mm:ss", 0, 0)
			GoTo B1
		End If

		iNroFilG = 0

		' Phase 1 query: one row per person, lotação, subgroup, project, activity, cost center and
		' payment date. Each value is scaled by the rubric factors; for example, 200.00 with
		' multiplier 1 and divisor 2 adds 100.00.
		Sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, fihCodPessoa,"
		Sql = Sql & " grrCodGrupo, grrCodSubGrupo,"
		' BDClasse 4 casts the values to double before summing; other databases sum the columns as
		' they are.
		If HSIS.BDClasse = 4 Then
			Sql = Sql & " sum(Cast(rtpValorMonetario as double) * grrFatorMultipl / grrFatorDivisao) AS VLM,"
			Sql = Sql & " sum(Cast(rtpValorReferencia as double) * grrFatorMultipl / grrFatorDivisao) AS VLR,"
		Else
			Sql = Sql & " sum(rtpValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
			Sql = Sql & " sum(rtpValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
		End If
		Sql = Sql & " rtpCodProjeto, rtpCodAtividade, mapCodCentroCusto, mapParticipacao, rtpDataPagto"
		' sFrom holds all the joins and filters but no grouping. Phase 3 reuses it with sWhere to
		' count, read and flag the same FICHAFINANC_DETALHE rows, so any filter added here also
		' changes which rows get marked.
		sFrom = " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_HEADER, FICHAFINANC_DETALHE,"
		sFrom = sFrom & " RATEIO_PROJETO_ATIV, MAPA_CUSTO, CENTRO_CUSTO"
		sFrom = sFrom & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo
		sFrom = sFrom & " AND fihCodEmpresa='" & HSIS.CodEmpresa & "'"
		sFrom = sFrom & " AND fihCodPessoa = finCodPessoa"
		sFrom = sFrom & " AND fihDataCompet = finDataCompet"
		sFrom = sFrom & " AND fihTipoFolha = finTipoFolha"
		sFrom = sFrom & " AND fihTipoFolhaSecund = finTipoFolhaSecund"
		sFrom = sFrom & " AND fihDtInicVigencia = finDtInicVigencia"
		sFrom = sFrom & " AND fihCaracFolha = finCaracFolha"
		sFrom = sFrom & " AND fihCodPessoa = rtpCodPessoa"
		sFrom = sFrom & " AND fihDataCompet = rtpDataCompet"
		sFrom = sFrom & " AND fihTipoFolha = rtpTipoFolha"
		sFrom = sFrom & " AND fihTipoFolhaSecund = rtpTipoFolhaSecund"
		sFrom = sFrom & " AND fihDtInicVigencia = rtpDtInicVigencia"
		sFrom = sFrom & " AND fihCaracFolha = rtpCaracFolha"
		sFrom = sFrom & " AND finCodigoRubrica = rtpCodigoRubrica"
		sFrom = sFrom & " AND rtpCodigoRubrica = grrCodigoRubrica"
		' Only rubrics with grrReferValor 1 take part. A lotação can match several MAPA_CUSTO
		' rows, one per cost center, which gives several rows per value.
		sFrom = sFrom & " AND fihCodLotacao = mapCodLotacao AND grrReferValor = 1"
		sFrom = sFrom & " AND mapCodEmpresa='" & P_EmpLotac & "'"
		sFrom = sFrom & " AND mapCodCentroCusto=ccuCodCentroCusto"
		sFrom = sFrom & " AND ccuCodEmpresa='" & P_EmpCCusto & "'"

		sFrom = sFrom & " AND fihDataCompet = " & llCompetencia

		' Builds "AND ((sheet1) OR (sheet2) ...)". At least one sheet is guaranteed above, so the
		' opening on iLoop 1 always gets its closing parenthesis. Sheets of type 2 match on code
		' and characteristic only; the others must also match the validity dates.
		For iLoop = 1 To UBound6(vtCodFolha, 1)
			If iLoop = 1 Then
				If vtTpFol(iLoop) <> 2 Then
					sFrom = sFrom & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(iLoop) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(iLoop), HSIS.BDClasse) & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(iLoop), HSIS.BDClasse) & " AND fihCaracFolha = " & vtCaracFolha(iLoop) & ")"
				Else
					sFrom = sFrom & " AND ((fihTipoFolhaSecund = '" & vtCodFolha(iLoop) & "' AND fihCaracFolha = " & vtCaracFolha(iLoop) & ")"
				End If
			Else
				If vtTpFol(iLoop) <> 2 Then
					sFrom = sFrom & " OR (fihTipoFolhaSecund = '" & vtCodFolha(iLoop) & "' AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(iLoop), HSIS.BDClasse) & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(iLoop), HSIS.BDClasse) & " AND fihCaracFolha = " & vtCaracFolha(iLoop) & ")"
				Else
					sFrom = sFrom & " OR (fihTipoFolhaSecund = '" & vtCodFolha(iLoop) & "' AND fihCaracFolha = " & vtCaracFolha(iLoop) & ")"
				End If
			End If
		Next iLoop
		' Closes the outer parenthesis opened for the first sheet.
		sFrom = sFrom & ")"

		' Same OR-list pattern for the subgroups in vtCodSubGrupo, from index 1.
		For iLoop = 1 To UBound6(vtCodSubGrupo, 1)
			If iLoop = 1 Then
				sFrom = sFrom & " AND (grrCodSubGrupo = " & vtCodSubGrupo(iLoop)
			Else
				sFrom = sFrom & " OR grrCodSubGrupo = " & vtCodSubGrupo(iLoop)
			End If
		Next iLoop
		sFrom = sFrom & ")"

		' datai and dataf were either typed in or defaulted to the competence month above.
		sFrom = sFrom & " AND  fihDataPagto BETWEEN " & oLib.CR_FormatData(datai, HSIS.BDClasse)
		sFrom = sFrom & " AND " & oLib.CR_FormatData(dataf, HSIS.BDClasse)

		' sWhere picks unexported rows (flag null or 0) or already exported ones (flag 1).
		' Phase 3 reuses it, and the undo the rows that phase 3 read.
		If opRegAlvo(0).Value Then 'Gerados
			sWhere = " AND (finProcMovIntFin Is Null OR finProcMovIntFin=0)"
		ElseIf opRegAlvo(1).Value Then 'exportados
			sWhere = " AND  finProcMovIntFin=1"
		End If

		' When neither opRegAlvo option is set, sWhere stays empty and both exported and
		' unexported rows are read. The ORDER BY keeps rows of one person next to each other
		' within a lotação, which the person-change checks below rely on.
		sGroup = " GROUP BY fihCodEmpresa, fihNroFilial, fihCodLotacao,"
		sGroup = sGroup & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
		sGroup = sGroup & " rtpCodProjeto, rtpCodAtividade,mapCodCentroCusto, mapParticipacao, rtpDataPagto"
		sGroup = sGroup & " ORDER BY  fihCodEmpresa, fihNroFilial, fihCodLotacao,"
		sGroup = sGroup & " fihCodPessoa, grrCodGrupo, grrCodSubGrupo,"
		sGroup = sGroup & " rtpCodProjeto, rtpCodAtividade, mapCodCentroCusto, mapParticipacao, rtpDataPagto"

		' iQtd counts the work rows saved in phase 1. Zero at the end means nothing to integrate.
		iQtd = 0

		'Obter dados da FichaFinanc
		dset = HSIS.BDConexao.Execute(Sql & sFrom & sWhere & sGroup, , 0)

		iErro = CR_fSetProgresso("Geração Integração Contas a Pagar...", 2, "Inicializando...", "", 0)

		' Each query row is split twice before saving: first by cost-center participation into
		' rVLMRateado, then by each account percentage of its subgroup into .Valor.
		Do While Not dset.EOF
			vrVLM = oLib.CR_fFormataValor(dset.Fields("VLM").Value)
			vrVLR = oLib.CR_fFormataValor(dset.Fields("VLR").Value)
			' Truncating split with remainder. For VLM 100.00 and participations 33.33, 33.33,
			' 33.34, the shares are 33.33, 33.33 and then 100.00 - 66.66 = 33.34. A single row at
			' 100% takes the whole value. The accumulators reset only when a row brings the
			' rounded sum to exactly 100.
			If Math.Round(rSomaPerc + oLib.CR_fFormataValor("" & dset.Fields("mapParticipacao").Value), 2) = 100 Then
				If rSomaPerc = 0 Then
					rVLMRateado = vrVLM
					rSomaPerc = 0
					rVlrRateado = 0
				Else
					rVLMRateado = vrVLM - rVlrRateado
					rSomaPerc = 0
					rVlrRateado = 0
				End If
			Else
				rVLMRateado = oLib.CR_fTrunca(CStr(vrVLM * (oLib.CR_fFormataValor("" & dset.Fields("mapParticipacao").Value) / 100)), 2)
				rVlrRateado = rVlrRateado + rVLMRateado
				rSomaPerc = rSomaPerc + oLib.CR_fFormataValor("" & dset.Fields("mapParticipacao").Value)
			End If

			' A subgroup code above the upper bound of vtCSGI has no account range. The run leaves
			' through Sair, which skips the undo in Trata_Erro, so work rows saved so far stay
			' under this key.
			If UBound6(vtCSGI, 1) < dset.Fields("grrCodSubGrupo").Value Then
				MsgBox6("Subgrupo contábil sem definição de conta! (" & dset.Fields("grrCodSubGrupo").Value & ")", MsgBoxStyle.Critical, "Crítica")
				CR_sResetProgresso()
				DoEvents6()
				GoTo Sair
			End If

			' vtCSGI and vtCSGF give the first and last account-structure index for the subgroup.
			' The value is written once per account in that range.
			For iLoop2 = vtCSGI(dset.Fields("grrCodSubGrupo").Value) To vtCSGF(dset.Fields("grrCodSubGrupo").Value)

				' Index 0 means the subgroup has no account entry, so the row produces nothing.
				If iLoop2 = 0 Then
					GoTo Prox_Reg
				End If
				' Each further selected species on the same account loads the subgroup's account
				' row again, next to the first; the value goes to the account once.
				If iLoop2 > vtCSGI(dset.Fields("grrCodSubGrupo").Value) And vtCodContaEstrutMestra(iLoop2) = vtCodContaEstrutMestra(iLoop2 - 1) Then GoTo Prox_Reg

				' Person and branch are kept in form fields as well as used locally below.
				lCodPessoaPsq = dset.Fields("fihCodPessoa").Value
				iFilialPsq = dset.Fields("fihNroFilial").Value

				' Transfer checks run only when the person differs from the previous row; iNroFilG
				' then holds for that person's following rows. A result of -1 ends the run through
				' Sair.
				If liNroPessoa <> lCodPessoaPsq Then
					iNroFilG = 0
					If iCtblTransf = 1 Then
						iNroFilG = fVerifTransf()
						If iNroFilG = -1 Then
							CR_sResetProgresso()
							DoEvents6()
							GoTo Sair
						End If
					ElseIf iCtblTransf = 2 Then
						iNroFilG = fVerifFFTransf()
						If iNroFilG = -1 Then
							CR_sResetProgresso()
							DoEvents6()
							GoTo Sair
						End If
					End If
				End If

				' The grouping code decides, together with iCtblTransf and iNroFilG, whether a row
				' is skipped and whose branch and lotação it is booked under.
				sCodGrupam = UCase(Trim(vtCodGrupamento(iLoop2)))

				' With mode 0 or an unknown mode, rows keep their own branch data. Mode 1 moves
				' only "PA" rows of transferred people to the general branch. Mode 2 drops "P",
				' "PA" and "PDC" when there is no transfer and "PDD" when there is one, and moves
				' "PA" of transferred people.
				If iCtblTransf = 0 Then
					bGeraReg = True
				ElseIf iCtblTransf = 1 Then
					If (iNroFilG = 0 Or sCodGrupam <> "PA") Then
						bGeraReg = True
					Else
						bGeraReg = False
					End If
				ElseIf iCtblTransf = 2 Then
					If (iNroFilG = 0) Then
						If sCodGrupam = "P" Or sCodGrupam = "PA" Or sCodGrupam = "PDC" Then
							GoTo Prox_Reg
						Else
							bGeraReg = True
						End If
					Else
						If sCodGrupam = "PDD" Then
							GoTo Prox_Reg
						ElseIf sCodGrupam <> "PA" Then
							bGeraReg = True
						Else
							bGeraReg = False
						End If
					End If
				Else
					bGeraReg = True
				End If

				' oCtTrab still carries DataGeracao and HoraGeracao from B1, so every
				' SalvaProjAtiv below writes under the run key that phase 2 filters on.
				With oCtTrab

					.CodEmpresa = HSIS.CodEmpresa

					If bGeraReg = True Then
						.NroFilial = dset.Fields("fihNroFilial").Value
						.CodLotacao = dset.Fields("fihCodLotacao").Value
						.CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
						.CodProjeto = dset.Fields("rtpCodProjeto").Value
						.CodAtividade = dset.Fields("rtpCodAtividade").Value
					Else
						' With bGeraReg False the row goes to the form-level general branch and
						' lotação (iNroFilialGer, sCodLotacGer) instead of the payroll row's own.
						.NroFilial = iNroFilialGer
						.CodLotacao = sCodLotacGer
						' An empty general cost center falls back to the row's own mapped cost
						' center.
						If sCodCCustoGer = "" Then
							.CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
						Else
							.CodCentroCusto = sCodCCustoGer
						End If
						.CodProjeto = dset.Fields("rtpCodProjeto").Value
						.CodAtividade = dset.Fields("rtpCodAtividade").Value
					End If

					' A nonblank result center on the account structure overrides the cost center
					' in both branches above.
					If Trim(vtCodCentroResultado(iLoop2)) <> "" Then
						.CodCentroCusto = Trim(vtCodCentroResultado(iLoop2))
					End If

					.CodPessoa = lCodPessoaPsq
					.CodGrupo = dset.Fields("grrCodGrupo").Value
					.CodSubGrupo = dset.Fields("grrCodSubGrupo").Value

					' A blank account ends the run through Sair, again without the undo.
					If Trim(vtCodContaEstrutMestra(iLoop2)) = "" Then
						MsgBox6("Subgrupo contábil sem conta definida! (" & CStr(.CodSubGrupo) & ")", MsgBoxStyle.Critical, "Crítica")
						CR_sResetProgresso()
						DoEvents6()
						GoTo Sair
					End If

					.CodContaEstrutMestra = vtCodContaEstrutMestra(iLoop2)

					' Person data is fetched once per change of person. On the CST0004 path the
					' five person fields are blanked instead of looked up.
					If liNroPessoa <> lCodPessoaPsq Then
						If CTLib.P_CstGlb <> "CST0004" Then
							iRet = fPsqFF(lCodPessoaPsq)
						Else
							sTipoSalario = ""
							sCodRecebimento = ""
							sTipoPessoa = ""
							sCodMaoObra = ""
							sCodTime = ""
						End If
						' Updated only after both person-change checks in this pass, so they agree
						' within one iteration.
						liNroPessoa = lCodPessoaPsq
					End If

					' An error from fPsqFF ends the run through Sair.
					If iRet = -1 Then
						CR_sResetProgresso()
						DoEvents6()
						GoTo Sair
					End If

					.TipoSalar = sTipoSalario
					.CodReceb = sCodRecebimento
					.TipoPessoa = sTipoPessoa
					.CodMaoObra = sCodMaoObra
					.CodTime = sCodTime
					.DataPagto = dset.Fields("rtpDataPagto").Value

					' Second split, by account percentage, with the same remainder rule. For
					' example, 33.34 split 50/50 gives truncated 16.67 first, then 33.34 - 16.67 =
					' 16.67.
					If rSomaMultRateio + vtPercentual(iLoop2) = 100 Then
						If rSomaMultRateio = 0 Then
							.Valor = rVLMRateado
							rSomaMultRateio = 0
							rSomaMultRateio1 = 0
						Else
							.Valor = rVLMRateado - rSomaMultRateio1
							rSomaMultRateio = 0
							rSomaMultRateio1 = 0
						End If
					Else
						.Valor = oLib.CR_fTrunca(CStr(rVLMRateado * (vtPercentual(iLoop2) / 100)), 2)
						rSomaMultRateio1 = rSomaMultRateio1 + .Valor
						rSomaMultRateio = rSomaMultRateio + vtPercentual(iLoop2)
					End If

					' The reference value is filled only for "PA" and "P" groupings.
					If UCase(Trim(vtCodGrupamento(iLoop2))) = "PA" Or UCase(Trim(vtCodGrupamento(iLoop2))) = "P" Then
						.Refer = vrVLR
					End If

					.TipoRateio = 2
					.SalvaProjAtiv(1)

					iQtd = iQtd + 1

					' The bar is refreshed every 100 saved rows to limit screen updates.
					If iQtd Mod 100 = 0 Then
						iErro = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Processando...(Previsão Total Reg.: Nro.Colab * Nro.Subgrupos)", "Fase 1/3 - Registro:" & iQtd, 100)
					End If

				End With

Prox_Reg:
			Next iLoop2

			dset.MoveNext()
			DoEvents6()

		Loop

		' No work rows were saved, so phases 2 and 3 are skipped and nothing needs undoing.
		If iQtd = 0 Then
			iErro = oErr.CR_Msg(16, vbCritical, "Crítica")
			Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
			CR_sResetProgresso()
			DoEvents6()
			Exit Sub
		End If

		iErro = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Processando...", "Fase 1/3 - Registro:" & iQtd, 100)

		' From here on an error undoes the run. sPrincSint is reset only once, before the species
		' loop, so it also carries from one species to the next.
		iErrcode = 1
		sPrincSint = ""

		'########################################################################
		' Consolidação Contábil
B5t:
		' Phase 2 starts. The header object is pointed at the run key again before the species
		' loop.
		oMovFHea.ID_DATA_GERACAO = DataChave
		oMovFHea.ID_HORA_GERACAO = HoraChave
		oMovFHea.ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa

		If oMovFHea.VerifChavePrinc() Then GoTo B5t

		' *************************************
		' SELECIONA ESPECIES DE PAGAMENTO
		' *************************************

		Sql = "SELECT * FROM FIN_ESPECIE_PAGTO"
		Sql = Sql & " WHERE CodEmpresa ='000'"

		For iLoop = 1 To UBound6(vtCodEspecie, 1)
			If iLoop = 1 Then
				Sql = Sql & " AND (CodEspecie = '" & vtCodEspecie(iLoop) & "'"
			Else
				Sql = Sql & " OR CodEspecie = '" & vtCodEspecie(iLoop) & "'"
			End If
		Next iLoop

		Sql = Sql & ")"
		Sql = Sql & " ORDER BY CodEspecie ASC"

		' Species come back ordered by code. Each species yields at most one header, and it gets
		' its own title number.
		dsetEP = HSIS.BDConexao.Execute(Sql, , 0)

		Do While Not dsetEP.EOF
			' This FROM/WHERE text serves both the count and the row query. The plan is fixed to
			' P_EmpPlnContbl and vrTpPlanoUtl and must also equal the species' own plan and master
			' account, so a species pointing at another plan finds no accounts.
			Sql = "FROM CONTA_ESTRUTURA, CONTA_CONTABIL"
			Sql = Sql & " WHERE cstCodEmpresa = ccoCodEmpresa"
			Sql = Sql & " AND cstCodPlanoContas = ccoCodPlanoContas"
			Sql = Sql & " AND cstCodContaEstrutMestra = ccoCodContaEstrutMestra"
			Sql = Sql & " AND cstCodEmpresa = '" & P_EmpPlnContbl & "'"
			Sql = Sql & " AND cstCodPlanoContas = '" & vrTpPlanoUtl & "'"
			Sql = Sql & " AND (ccoCaracOrgEmpresa = '000' OR ccoCaracOrgEmpresa = '" & HSIS.CodEmpresa & "')"
			Sql = Sql & " AND cstCodEmpresa = '" & dsetEP.Fields("CodEmpresaPlanoContas").Value & "'"
			Sql = Sql & " AND cstCodPlanoContas = '" & dsetEP.Fields("CodPlanoContas").Value & "'"
			Sql = Sql & " AND cstCodContaEstrutMestra = '" & dsetEP.Fields("CodContaEstruturaMestra").Value & "'"

			' The account count sets the progress step. When it is zero the loop below does not
			' run, so the old bar100 is never used.
			iNroRegs = 0
			sAux = "SELECT Count(*) AS C  " & Sql
			dset = HSIS.BDConexao.Execute(sAux, , 0)
			iNroRegs = dset.Fields("c").Value
			If iNroRegs <> 0 Then
				bar100 = 100 / iNroRegs
				iQtd = 0
			End If

			' Ordering by master then detail account makes rows of one master account adjacent.
			' The sPrincSint check below depends on this.
			sAux = "SELECT * " & Sql
			sAux = sAux & " ORDER BY ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe ASC"

			dset = HSIS.BDConexao.Execute(sAux, , 0)
			iErro = CR_fSetProgresso("Geração Integração Contas a Pagar...(Espécie Pagto.: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value & ")", 1, "Inicializando... ", "", 0)

			' tr_cont numbers the detail lines of this species from 1, and vrVlrTotGer sums their
			' values for the header total.
			tr_cont = 0
			vrVlrTotGer = 0

			Do While Not dset.EOF

				' Characteristics 19, 20, 22 and 23 write no detail line; they only advance the
				' progress count.
				If (dset.Fields("cstCaractOrganiz").Value = 19 Or dset.Fields("cstCaractOrganiz").Value = 20 Or dset.Fields("cstCaractOrganiz").Value = 22 Or dset.Fields("cstCaractOrganiz").Value = 23) Then
				Else
					' For characteristics 25 and 26 only the first account row of each master
					' account is used, because the labor-based lookup below already resolves the
					' account per labor code.
					If dset.Fields("cstCaractOrganiz").Value = 25 Then
						If dset.Fields("cstCodContaEstrutMestra").Value <> sPrincSint Then
							sPrincSint = dset.Fields("cstCodContaEstrutMestra").Value
						Else
							GoTo Prox_Reg1
						End If
					End If
					If dset.Fields("cstCaractOrganiz").Value = 26 Then
						If dset.Fields("cstCodContaEstrutMestra").Value <> sPrincSint Then
							sPrincSint = dset.Fields("cstCodContaEstrutMestra").Value
						Else
							GoTo Prox_Reg1
						End If
					End If

					' Every query below sums this run's work rows for one master account, grouped
					' according to the account's characteristic.
					If HSIS.BDClasse = 4 Then
						Sql = "SELECT sum(Cast(cttValor as double)) AS VLR"
					Else
						Sql = "SELECT sum(cttValor) AS VLR"
					End If
					' With FloutDtTitulo 1 the payment date becomes a grouping column, so one line
					' comes out per date and that date is used for the due date.
					If dsetEP.Fields("FloutDtTitulo").Value = 1 Then
						Sql = Sql & ", cttDataPagto"
					End If

					' The extra selected columns must match the GROUP BY chosen below; a selected
					' column that is not grouped makes the query fail in standard SQL.
					If dset.Fields("cstCaractOrganiz").Value = 1 Or dset.Fields("cstCaractOrganiz").Value = 3 Or dset.Fields("cstCaractOrganiz").Value = 5 Or dset.Fields("cstCaractOrganiz").Value = 7 Or dset.Fields("cstCaractOrganiz").Value = 9 Or dset.Fields("cstCaractOrganiz").Value = 10 Or dset.Fields("cstCaractOrganiz").Value = 12 Or dset.Fields("cstCaractOrganiz").Value = 14 Or dset.Fields("cstCaractOrganiz").Value = 15 Or dset.Fields("cstCaractOrganiz").Value = 16 Or dset.Fields("cstCaractOrganiz").Value = 19 Or dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
						Sql = Sql & ", cttCodCentroCusto"
					End If

					If dset.Fields("cstCaractOrganiz").Value = 8 Or dset.Fields("cstCaractOrganiz").Value = 9 Or dset.Fields("cstCaractOrganiz").Value = 19 Or dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
						Sql = Sql & ", cttNroFilial"
					End If

					If dset.Fields("cstCaractOrganiz").Value = 10 Or dset.Fields("cstCaractOrganiz").Value = 11 Or dset.Fields("cstCaractOrganiz").Value = 12 Or dset.Fields("cstCaractOrganiz").Value = 13 Or dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
						Sql = Sql & ", cttCodMaoObra"
					End If

					If dset.Fields("cstCaractOrganiz").Value = 17 Or dset.Fields("cstCaractOrganiz").Value = 18 Or dset.Fields("cstCaractOrganiz").Value = 19 Then
						Sql = Sql & ", cttCodPessoa"
					End If

					If dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
						Sql = Sql & ", cttCodTime, cttCodProjeto, cttCodAtividade"
					End If

					If dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Then
						Sql = Sql & ", cttCodTime"
					End If

					' With GeracaoTitulo 0 each person gets their own lines, so person and
					' person type are selected. Both are also added to the grouping
					' further down.
					If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
						Sql = Sql & ", cttCodPessoa, cttTipoPessoa"
					End If

					' The run key limits the sum to the rows phase 1 saved in this run.
					Sql = Sql & " FROM CONTABIL_TRAB_PROJ_ATIV_CPAG"
					Sql = Sql & " WHERE cttCodEmpresa = '" & HSIS.CodEmpresa & "'"
					Sql = Sql & " AND cttDataGeracao = " & oLib.CR_FormatData(DataChave, HSIS.BDClasse)
					Sql = Sql & " AND cttHoraGeracao = '" & HoraChave & "'"
					Sql = Sql & " AND cttCodContaEstrutMestra = '" & dset.Fields("cstCodContaEstrutMestra").Value & "'"

					' Characteristics 5, 6 and 16 keep only the account's own branch; 7 and 20
					' keep its branch and cost center.
					Select Case dset.Fields("cstCaractOrganiz").Value
						Case 5, 6, 16
							Sql = Sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value
						Case 7, 20
							Sql = Sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value & " AND cttCodCentroCusto ='" & dset.Fields("ccoCaracOrgCentroCusto").Value & "'"
					End Select

					' Each functional characteristic flagged on the structure filters on the
					' account's value and is also added to the grouping further down.
					If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then
						Sql = Sql & " AND cttTipoSalar = '" & dset.Fields("ccoCaracFuncTipoSalar").Value & "'"
					End If
					If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then
						Sql = Sql & " AND cttCodReceb = '" & dset.Fields("ccoCaracFuncCodReceb").Value & "'"
					End If
					If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then
						Sql = Sql & " AND cttTipoPessoa = '" & dset.Fields("ccoCaracFuncTipoPessoa").Value & "'"
					End If
					If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then
						Sql = Sql & " AND cttCodMaoObra = '" & dset.Fields("ccoCaracFuncCodMaoObra").Value & "'"
					End If

					' The grouping decides how many detail lines one account produces. For
					' example, case 2 gives a single company total, while case 19 gives one line
					' per branch, cost center and person.
					Select Case dset.Fields("cstCaractOrganiz").Value
						Case 1, 3
							Sql = Sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto"
						Case 2, 4
							Sql = Sql & " GROUP BY cttCodEmpresa"
						Case 5, 7, 9, 16, 20
							Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto"
						Case 6, 8
							Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial"
						Case 10, 12
							Sql = Sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto, cttCodMaoObra"
						Case 11, 13
							Sql = Sql & " GROUP BY cttCodEmpresa, cttCodMaoObra"
						Case 14, 15
							Sql = Sql & " GROUP BY cttCodEmpresa, cttCodCentroCusto"
						Case 17, 18
							Sql = Sql & " GROUP BY cttCodEmpresa, cttCodPessoa"
						Case 19
							Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodPessoa"

						Case 21, 26
							If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
								Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodMaoObra,cttCodTime,cttCodProjeto,cttCodAtividade, cttCodPessoa, cttTipoPessoa"
							Else
								Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodMaoObra,cttCodTime,cttCodProjeto,cttCodAtividade"
							End If

						Case 24
							If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
								Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodMaoObra,cttCodTime, cttCodPessoa, cttTipoPessoa"
							Else
								Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodMaoObra,cttCodTime"
							End If

						Case 25
							If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
								Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodMaoObra,cttCodTime, cttCodPessoa, cttTipoPessoa"
							Else
								Sql = Sql & " GROUP BY cttCodEmpresa, cttNroFilial, cttCodCentroCusto, cttCodMaoObra,cttCodTime"
							End If
					End Select

					' These columns are appended after the GROUP BY chosen above, extending it
					' with person, date and functional columns as flagged.
					If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
						Sql = Sql & ", cttCodPessoa, cttTipoPessoa"
					End If
					If dsetEP.Fields("FloutDtTitulo").Value = 1 Then
						Sql = Sql & ", cttDataPagto"
					End If
					If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then
						Sql = Sql & " ,cttTipoSalar"
					End If

					If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then
						Sql = Sql & " ,cttCodReceb"
					End If

					If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then
						Sql = Sql & " ,cttTipoPessoa"
					End If

					If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then
						Sql = Sql & " ,cttCodMaoObra"
					End If

					' Each row returned becomes one detail line of the species.
					dsettrb = HSIS.BDConexao.Execute(Sql, , 0)
					Do While Not dsettrb.EOF
						With oMovFDet
							.ID_DATA_GERACAO = DataChave
							.ID_HORA_GERACAO = HoraChave
							.ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa   'Código da Empresa Humanus.
							.ID_EMP_RAZAO_SOC_HUMANUS = HSIS.NomeEmpresa
							' Company-level parameters are read again for every detail line, into
							' the shared sCOD_GDRAE buffer. Each value is cut to its field length.
							oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 40, sCOD_GDRAE)
							.ID_EMP_COD_FIN_CONTABIL = VB.Left(sCOD_GDRAE, 4)
							oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 42, sCOD_GDRAE)
							.ID_EMP_RAZAO_SOC_FIN_CONT = VB.Left(sCOD_GDRAE, 70)
							oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 41, sCOD_GDRAE)
							.ID_EMP_SUP_FIN_CONTABIL = VB.Left(sCOD_GDRAE, 30)
							' Turns yyyymm into mm/yyyy: Mid(5,4) yields the two month digits and
							' Mid(1,4) the year.
							.ID_COMPETENCIA = VB.Mid(lsDtCompet, 5, 4) & "/" & VB.Mid(lsDtCompet, 1, 4)
							.ID_ESPECIE_PAGAMENTO = dsetEP.Fields("CodEspecie").Value
							.ID_ESPECIE_PAGAMENTO_DENOM = dsetEP.Fields("Denominacao").Value
							.ID_SIGLA_AREA = dsetEP.Fields("CodSiglaAreaGeradora").Value
							.ID_SIGLA_PAGAMENTO = dsetEP.Fields("CodSiglaPagto").Value
							' All lines and the header of a species carry the stored sequence plus
							' one. The species record is advanced after the header is saved.
							.ID_TITULO = dsetEP.Fields("InicNroSeqTitulo").Value + 1
							.ID_SERIE = dsetEP.Fields("CodSeriePagto").Value

							' A null or zero day count leaves both flout fields blank. Otherwise
							' SinalFlout 0 gives "+" and any other value gives "-".
							If IsDBNull(dsetEP.Fields("NroDiasFlout").Value) Then
								.ID_FLOUT = ""
								.ID_FLOUT_SINAL = ""
							Else
								If dsetEP.Fields("NroDiasFlout").Value = 0 Then
									.ID_FLOUT = ""
									.ID_FLOUT_SINAL = ""
								Else
									.ID_FLOUT = dsetEP.Fields("NroDiasFlout").Value
									If dsetEP.Fields("SinalFlout").Value = 0 Then
										.ID_FLOUT_SINAL = "+"
									Else
										.ID_FLOUT_SINAL = "-"
									End If
								End If
							End If

							' PagtoTitulo 0 gives "A", any other value gives "P".
							If dsetEP.Fields("PagtoTitulo").Value = 0 Then
								.ID_FLOUT_A_P = "A"
							Else
								.ID_FLOUT_A_P = "P"
							End If
							.ID_NATUREZA_DESPESA = dsetEP.Fields("CodNatDespesa").Value
							.ID_NATUREZA_DESPESA_DENOM = oModObj.CR_f77GetDescrFinanc(1, "FIN_NATDESPESA", dsetEP.Fields("CodNatDespesa").Value)
							.ID_DATA_EMISSAO = DataChave
							.ID_INVOICE = ""
							.ID_STATUS_TITULO = "" & dsetEP.Fields("CodStatusPagto").Value
							.ID_STATUS_TITULO_DENOMINACAO = oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", "" & dsetEP.Fields("CodStatusPagto").Value)

							tr_cont = tr_cont + 1
							.ID_LINHA = tr_cont

							' Only a nature of "1" is passed on as "1"; anything else becomes "2".
							If dset.Fields("cstNatureza").Value = "1" Then
								.ID_NATUREZA_LANCAMENTO = "1"
							Else
								.ID_NATUREZA_LANCAMENTO = "2"
							End If
							.ID_CLASSE_FINANCEIRA_CODIGO = "" & dset.Fields("ccoReserva").Value
							' For characteristics 25 and 26, the account and the financial class
							' depend on the row's labor code, overriding the account row's
							' exported code and reserve.
							If dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
								.ID_CONTA_CONTABIL = oModObj.CR_fGetContaMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, dsettrb.Fields("cttCodMaoObra").Value)
								.ID_CLASSE_FINANCEIRA_CODIGO = oModObj.CR_fGetClasseMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, dsettrb.Fields("cttCodMaoObra").Value)
							Else
								.ID_CONTA_CONTABIL = dset.Fields("ccoCodContabilExportado").Value
							End If

							' Only characteristics 21, 24, 25 and 26 fill the branch, calendar,
							' due date, supplier, cost center, labor, team and project fields; the
							' others skip this block.
							If dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
								.ID_FILIAL_CODIGO_HUMANUS = dsettrb.Fields("cttNroFilial").Value
								oModObj.CR_CodEmpresa = HSIS.CodEmpresa
								.ID_FILIAL_DENOMINACAO_HUMANUS = oModObj.CR_fGetNomeFilial(dsettrb.Fields("cttNroFilial").Value)

								oFAD.CR_fGetParamGEF(2, HSIS.CodEmpresa, dsettrb.Fields("cttNroFilial").Value, 80, sCOD_GDRAE)
								.ID_FILIAL_COD_FIN_CONTABIL = VB.Left(sCOD_GDRAE, 4)
								oFAD.CR_fGetParamGEF(2, HSIS.CodEmpresa, dsettrb.Fields("cttNroFilial").Value, 81, sCOD_GDRAE)
								.ID_FILIAL_SUP_FIN_CONTABIL = VB.Left(sCOD_GDRAE, 30)

								' The branch calendar is used by the due-date adjustment below.
								Call fBuscaCalendario(HSIS.CodEmpresa, dsettrb.Fields("cttNroFilial").Value, sCodCalendario, sDescrCalendario)

								.ID_CALENDARIO = sCodCalendario
								.ID_CALENDARIO_DENOMINACAO = sDescrCalendario

								' Due-date base: 0 is the last day of the competence, 1 the
								' grouped payment date, 2 the run date, and any other value the
								' typed processing date.
								If dsetEP.Fields("FloutDtTitulo").Value = 0 Then
									sDtProc = dtFim
								ElseIf dsetEP.Fields("FloutDtTitulo").Value = 1 Then
									sDtProc = dsettrb.Fields("cttDataPagto").Value
								ElseIf dsetEP.Fields("FloutDtTitulo").Value = 2 Then 'VCTO DATA DE PROCESSAMENTO
									sDtProc = DataChave
								Else
									sDtProc = txeDtProcessamento.FormattedText
								End If

								'Se a data + floutdia está em um feriado, tem que ser ajustada
								oModObj.CR_f77AjustaVectoTitulo(sCodCalendario, sDtProc, dsetEP.Fields("NroDiasFlout").Value, dsetEP.Fields("SinalFlout").Value, dsetEP.Fields("PagtoTitulo").Value, sDataBase)

								' sDataBase is the date that the adjustment call above receives
								' along with the base date, flout days, sign and payment type.
								.ID_DATA_VENCIMENTO = sDataBase

								' With GeracaoTitulo 0 the supplier is the person ("I"), taken
								' from the grouped cttCodPessoa. Otherwise it is the species'
								' fixed supplier ("G") and the collaborator fields are blank.
								If dsetEP.Fields("GeracaoTitulo").Value = 0 Then

									.ID_TIPO_FORNECEDOR = "I"
									iErro = oModObj.CR_fGetCampoUsuario(CInt(VB6SpecialMethods.ByVal6(dsettrb.Fields("cttCodPessoa").Value)), 9901, sCPFChf)
									.ID_FORNECEDOR_CODIGO = VB.Left(sCPFChf, 12)
									.ID_TIPO_PESSOA_COLABORADOR = dsettrb.Fields("cttTipoPessoa").Value
									' CR_fGetNomePessoa must run before CR_retMatricula and
									' CR_retNomePessoa are read below.
									oModObj.CR_fGetNomePessoa(dsettrb.Fields("cttCodPessoa").Value)
									.ID_MATRICULA_COLABORADOR = oModObj.CR_retMatricula
									sCPF = oModObj.CR_fBuscaCPF(dsettrb.Fields("cttCodPessoa").Value)
									.ID_CPF_COLABORADOR = VB.Left(sCPF, 11)

									sSitProc = oModObj.CR_fGetUltSitPessoa(dsettrb.Fields("cttCodPessoa").Value)

									' Only the first two characters of the last situation are
									' stored as its code; the full text is passed on for the
									' description.
									.ID_SITUACAO_COLABORADOR = VB.Left(sSitProc, 2)
									sDescrSitCol = fGetNomeUltSit(sSitProc)
									.ID_SIT_COLAB_DENOMINACAO = sDescrSitCol
									.ID_RAZAO_SOCIAL_FORNECEDOR = oModObj.CR_retNomePessoa
								Else
									.ID_TIPO_FORNECEDOR = "G"

									.ID_FORNECEDOR_CODIGO = "" & dsetEP.Fields("CodFornecedor").Value
									.ID_TIPO_PESSOA_COLABORADOR = ""
									.ID_MATRICULA_COLABORADOR = ""
									.ID_CPF_COLABORADOR = ""
									.ID_SITUACAO_COLABORADOR = ""
									.ID_SIT_COLAB_DENOMINACAO = ""
									sAux = oModObj.CR_f77GetDescrFinanc(1, "FIN_FORNECFIN", "" & dsetEP.Fields("CodFornecedor").Value)
									.ID_RAZAO_SOCIAL_FORNECEDOR = VB.Left(sAux, 70)

								End If

								.ID_CENTRO_CUSTO_CODIGO = dsettrb.Fields("cttCodCentroCusto").Value

								sAux = oModObj.CR_fGetNomeCCusto(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)

								.ID_CENTRO_CUSTO_DENOMINACAO = VB.Left(sAux, 70)

								sAux = oModObj.CR_fGetjPatrAfetacaoCCusto(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value)

								.ID_PATR_AFETACAO_CODIGO = VB.Left(sAux, 70)

								.ID_MAOOBRA_CODIGO = dsettrb.Fields("cttCodMaoObra").Value

								sAux = oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value)

								.ID_MAOOBRA_DENOMINACAO = VB.Left(sAux, 50)

								.ID_TIME_CODIGO = dsettrb.Fields("cttCodTime").Value

								sAux = oModObj.CR_fGetNomeProjetoTime(dsettrb.Fields("cttCodTime").Value)

								.ID_TIME_DENOMINACAO = VB.Left(sAux, 70)

								' Characteristics 24 and 25 do not select project columns, so the
								' project fields are blanked; 21 and 26 read them.
								If dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Then
									.ID_PROJETO_CODIGO = ""
									.ID_PROJETO_DENOMINACAO = ""
									.ID_PROJETO_ATIVIDADE_CODIGO = ""
									.ID_PROJETO_ATIVIDADE_DENOM = ""
								Else
									If Not IsDBNull(dsettrb.Fields("cttCodProjeto").Value) Then
										' A code made of 17 X characters is handled like a null:
										' no project and no description.
										If dsettrb.Fields("cttCodProjeto").Value = "XXXXXXXXXXXXXXXXX" Then
											.ID_PROJETO_CODIGO = ""
											.ID_PROJETO_DENOMINACAO = ""
										Else
											.ID_PROJETO_CODIGO = dsettrb.Fields("cttCodProjeto").Value

											sAux = oModObj.CR_fGetNomeProjeto(dsettrb.Fields("cttCodProjeto").Value)

											.ID_PROJETO_DENOMINACAO = VB.Left(sAux, 70)
										End If
									Else
										.ID_PROJETO_CODIGO = ""
										.ID_PROJETO_DENOMINACAO = ""
									End If

									If Not IsDBNull(dsettrb.Fields("cttCodAtividade").Value) Then
										If dsettrb.Fields("cttCodAtividade").Value = "XXXXXXXXXXXXXXXXX" Then
											.ID_PROJETO_ATIVIDADE_CODIGO = ""
											.ID_PROJETO_ATIVIDADE_DENOM = ""
										Else
											.ID_PROJETO_ATIVIDADE_CODIGO = dsettrb.Fields("cttCodAtividade").Value
											sAux = oModObj.CR_fGetNomeProjetoAtividade(dsettrb.Fields("cttCodProjeto").Value, dsettrb.Fields("cttCodAtividade").Value)
											.ID_PROJETO_ATIVIDADE_DENOM = VB.Left(sAux, 70)
										End If
									Else
										.ID_PROJETO_ATIVIDADE_CODIGO = ""
										.ID_PROJETO_ATIVIDADE_DENOM = ""
									End If
								End If

							End If

							' The line stores the formatted value, while the header total adds the
							' raw VLR.
							.ID_VALOR = oLib.CR_fFormataValor(dsettrb.Fields("VLR").Value)
							vrVlrTotGer = vrVlrTotGer + dsettrb.Fields("VLR").Value
							.ID_MOEDA = VB.Left("" & dsetEP.Fields("CodMoeda").Value, 3)
							.ID_APROVADOR_CODIGO = VB.Left("" & dsetEP.Fields("CodAutPagto").Value, 17)
							sAux = oModObj.CR_f77GetDescrFinanc(1, "FIN_AUTPAGTIT", "" & dsetEP.Fields("CodAutPagto").Value)
							.ID_APROVADOR_DENOMINACAO = VB.Left(sAux, 70)
							' sEmailApr keeps the value from the last detail line, and the
							' approver email below uses it.
							sEmailApr = oModObj.CR_f77GetDescrFinanc(3, "FIN_AUTPAGTIT", "" & dsetEP.Fields("CodAutPagto").Value)
							.ID_APROVADOR_EMAIL = VB.Left(sEmailApr & "", 70)

							.ID_USR_HUMANUS_GERADOR = HSIS.UsrNome
							' Fills the user's name and email. sEmailHum is kept for the user
							' email after the header.
							oModObj.CR_f77BuscaNomeUsr(HSIS.UsrNome, sNome1Aprov, sEmailHum)
							.ID_USR_HUMANUS_GERADOR_DENOM = VB.Left(sNome1Aprov, 70)
							.ID_USR_HUMANUS_GERADOR_EMAIL = VB.Left(sEmailHum, 70)

							.ID_TEXTO_ERRO = ""
							.ID_DATA_SYSTEM = DataChave

							' The key is looked up before saving each detail line.
							.BuscaChave()
							.Salva(1)

						End With
						dsettrb.MoveNext()
						DoEvents6()

					Loop

				End If

Prox_Reg1:
				iQtd = iQtd + 1
				' Progress counts account rows, skipped ones included. With 4 accounts, bar100 is
				' 25 and the bar goes 25, 50, 75, 100.
				iErro = CR_fSetProgresso("Geração Integração Contas a Pagar...(Espécie Pagto.: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value & ")", 1, "Processando...", "Fase 2/3", CShort(iQtd * bar100))

				dset.MoveNext()

			Loop

			' A species with no detail lines gets no header, keeps its title number, sends no
			' email and is left out of vtCodEspecieProc.
			If tr_cont <> 0 Then

				With oMovFHea
					.ID_DATA_GERACAO = DataChave
					.ID_HORA_GERACAO = HoraChave
					.ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa   'Código da Empresa Humanus.
					.ID_EMP_RAZAO_SOC_HUMANUS = HSIS.NomeEmpresa
					oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 40, sCOD_GDRAE)
					.ID_EMP_COD_FIN_CONTABIL = VB.Left(sCOD_GDRAE, 4)
					oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 42, sCOD_GDRAE)
					.ID_EMP_RAZAO_SOC_FIN_CONT = VB.Left(sCOD_GDRAE, 70)
					oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 41, sCOD_GDRAE)
					.ID_EMP_SUP_FIN_CONTABIL = VB.Left(sCOD_GDRAE, 30)

					' The header is not tied to a branch, so branch, calendar, emission and due
					' date stay blank.
					.ID_FILIAL_CODIGO_HUMANUS = "0"
					.ID_FILIAL_DENOMINACAO_HUMANUS = ""
					.ID_FILIAL_COD_FIN_CONTABIL = ""
					.ID_FILIAL_SUP_FIN_CONTABIL = ""

					.ID_COMPETENCIA = VB.Mid(lsDtCompet, 5, 4) & "/" & VB.Mid(lsDtCompet, 1, 4)
					.ID_ESPECIE_PAGAMENTO = dsetEP.Fields("CodEspecie").Value
					.ID_ESPECIE_PAGAMENTO_DENOM = dsetEP.Fields("Denominacao").Value
					.ID_SIGLA_AREA = dsetEP.Fields("CodSiglaAreaGeradora").Value
					.ID_SIGLA_PAGAMENTO = dsetEP.Fields("CodSiglaPagto").Value
					.ID_TITULO = Val(dsetEP.Fields("InicNroSeqTitulo").Value) + 1
					.ID_SERIE = dsetEP.Fields("CodSeriePagto").Value

					.ID_CALENDARIO = ""
					.ID_CALENDARIO_DENOMINACAO = ""

					If IsDBNull(dsetEP.Fields("NroDiasFlout").Value) Then
						.ID_FLOUT = ""
						.ID_FLOUT_SINAL = ""
					Else
						If dsetEP.Fields("NroDiasFlout").Value = 0 Then
							.ID_FLOUT = ""
							.ID_FLOUT_SINAL = ""
						Else
							.ID_FLOUT = dsetEP.Fields("NroDiasFlout").Value
							If dsetEP.Fields("SinalFlout").Value = 0 Then
								.ID_FLOUT_SINAL = "+"
							Else
								.ID_FLOUT_SINAL = "-"
							End If
						End If
					End If

					If dsetEP.Fields("PagtoTitulo").Value = 0 Then
						.ID_FLOUT_A_P = "A"
					Else
						.ID_FLOUT_A_P = "P"
					End If
					.ID_NATUREZA_DESPESA = dsetEP.Fields("CodNatDespesa").Value
					.ID_NATUREZA_DESPESA_DENOM = oModObj.CR_f77GetDescrFinanc(1, "FIN_NATDESPESA", dsetEP.Fields("CodNatDespesa").Value)
					.ID_DATA_EMISSAO = ""
					.ID_DATA_VENCIMENTO = ""
					.ID_INVOICE = ""
					.ID_STATUS_TITULO = "" & dsetEP.Fields("CodStatusPagto").Value
					' The header total is the sum of the raw values of this species' detail lines.
					.ID_VALOR_TOTAL_TITULO = oLib.CR_fFormataValor(vrVlrTotGer)

					.ID_TEXTO_ERRO = ""
					.ID_DATA_SYSTEM = DataChave

					.BuscaChave()
					.Salva(1)
				End With

				' Advances the species sequence by one, so the next run numbers its titles one
				' higher. It is skipped when MontaSet leaves Retorno nonzero.
				With oEspPag
					.CodEmpresa = "000"
					.CodEspecie = dsetEP.Fields("CodEspecie").Value
					.TotalSet = False
					.MontaSet()
					If .Retorno = 0 Then
						.InicNroSeqTitulo = Val(dsetEP.Fields("InicNroSeqTitulo").Value) + 1
						.BuscaChave()
						.Salva(2) 'forçar alteração
					End If
				End With

				' The species is recorded for the undo. iErrcode 2 makes an error in the email
				' steps resume at the next statement instead of rolling back the finished species.
				iTotEspEx = iTotEspEx + 1
				ReDim Preserve vtCodEspecieProc(iTotEspEx)
				vtCodEspecieProc(iTotEspEx) = dsetEP.Fields("CodEspecie").Value
				iErrcode = 2

				' The approver email needs the checkbox, the species flag and a nonblank address.
				' Each email opens and closes its own MAPI session.
				If chkEmailInformativo.Value = VBRUN.CheckBoxConstants.vbChecked And dsetEP.Fields("EmailpAprovador").Value = 1 And (Trim(sEmailApr) <> "") Then

					With MAPISession1
						.SignOn()
						.DownLoadMail = False
						.LogonUI = False
						.NewSession = True
					End With

					With MAPIMessages1
						.SessionID = MAPISession1.SessionID
						.Compose()
						.RecipAddress = sEmailApr
						.MsgSubject = "Integração Financeira - Espécie de Pagamento: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value
						sMsg = "Geração da Integração Contas a Pagar/Compet.:" & txeCompet.FormattedText
						sMsg = sMsg & "  Espécie de Pagamento: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value
						sMsg = sMsg & " Data/Hora: " & DataChave & "/" & HoraChave
						.MsgNoteText = sMsg
						.Send(Nothing)
					End With
					MAPISession1.SignOff()
				End If

				' The same notice goes to the generating user when the species allows it and the
				' user has an address.
				If chkEmailInformativo.Value = VBRUN.CheckBoxConstants.vbChecked And dsetEP.Fields("EmailpUsrHumanus").Value = 1 And (Trim(sEmailHum) <> "") Then

					With MAPISession1
						.SignOn()
						.DownLoadMail = False
						.LogonUI = False
						.NewSession = True
					End With

					With MAPIMessages1
						.SessionID = MAPISession1.SessionID
						.Compose()
						.RecipAddress = sEmailHum
						.MsgSubject = "Integração Financeira - Espécie de Pagamento: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value
						sMsg = "Geração da Integração Contas a Pagar/Compet.:" & txeCompet.FormattedText
						sMsg = sMsg & "  Espécie de Pagamento: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value
						sMsg = sMsg & " Data/Hora: " & DataChave & "/" & HoraChave
						.MsgNoteText = sMsg
						.Send(Nothing)
					End With
					MAPISession1.SignOff()
				End If
				iErrcode = 1

			End If

			' The audit entry is written for every species read, including those that produced no
			' header.
			oAudit.CR_Registra("Geração da Integração Contas a Pagar/Compet.:" & txeCompet.FormattedText & _
			"  Espécie de Pagamento: " & dsetEP.Fields("CodEspecie").Value & "-" & dsetEP.Fields("Denominacao").Value & _
			" Data/Hora: " & DataChave & "/" & HoraChave)

			dsetEP.MoveNext()
			DoEvents6()
		Loop

		DoEvents6()

		'Marcação dos registros processados
		iNroRegs = 0
		' Phase 3 counts with the phase 1 filters but without grouping. A detail row joined to
		' several cost centers appears more than once, and each repeat sets the same flag again.
		dset = HSIS.BDConexao.Execute("SELECT Count(*) AS C  " & sFrom & sWhere, , 0)
		iNroRegs = dset.Fields("c").Value
		If iNroRegs <> 0 Then
			bar100 = 100 / iNroRegs
			iQtd = 0
			' Two separate executions of the same query: dset is consumed by the marking loop,
			' while dsetMarca stays at its first row for a later undo.
			dset = HSIS.BDConexao.Execute("SELECT FICHAFINANC_DETALHE.* " & sFrom & sWhere, , 0)
			dsetMarca = HSIS.BDConexao.Execute("SELECT FICHAFINANC_DETALHE.* " & sFrom & sWhere, , 0)

			iErro = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Inicializando... ", "", 0)

			Do While Not dset.EOF

				' The WHERE clause uses the fields that identify one payroll detail row, so only
				' that row is flagged.
				Sql = "UPDATE FICHAFINANC_DETALHE SET finProcMovIntFin = 1"
				Sql = Sql & " WHERE "
				Sql = Sql & " finCodPessoa = " & dset.Fields("finCodPessoa").Value
				Sql = Sql & " AND finTipoFolha ='" & dset.Fields("finTipoFolha").Value & "'"
				Sql = Sql & " AND finTipoFolhaSecund ='" & dset.Fields("finTipoFolhaSecund").Value & "'"
				Sql = Sql & " AND finDataCompet = " & dset.Fields("finDataCompet").Value
				Sql = Sql & " AND finDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
				Sql = Sql & " AND finCaracFolha = " & dset.Fields("finCaracFolha").Value
				Sql = Sql & " AND finCodigoRubrica = " & dset.Fields("finCodigoRubrica").Value

				HSIS.BDConexao.Execute(Sql)

				iQtd = iQtd + 1
				' The bar is refreshed every 100 rows, with bar100 taken from the count above.
				If iQtd Mod 100 = 0 Then
					iErro = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Marcação Registros Processados...", "Fase 3/3", CShort(iQtd * bar100))
				End If

				dset.MoveNext()
				DoEvents6()

			Loop

			CR_sResetProgresso()
		End If

' Also reached from the handler after an undo that had no phase 3 rows, so the general audit entry
' is written in that case too.
Registra:
		oAudit.CR_Registra("Geração da Integração Contas a Pagar/Compet.:" & txeCompet.FormattedText)

		'########################################################################
Sair:
		Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub

Trata_Erro:
		' The handler result decides the path. 4 retries the failing statement and 5 skips it; any
		' other value goes on to the iErrcode check and the undo.
		iErro = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Geração Integração Contas a Pagar")

		Select Case iErro
			Case 4
				Resume

			Case 5
				Resume Next

		End Select
		' Once a species header is saved and its title number advanced, iErrcode is 2. An
		' error then resumes at the next statement instead of undoing the run. After the
		' emails it goes back to 1, so later errors undo again.
		If iErrcode = 2 Then Resume Next
		' From here the partial run is removed by the run key in DataChave and HoraChave.
		MsgBox6("Aguarde, removendo geração parcial em função do erro!", MsgBoxStyle.Critical, "Exclusão Geração Parcial")

		' The header object is pointed at the run key before RemoveChavePrinc.
		oMovFHea.ID_DATA_GERACAO = DataChave
		oMovFHea.ID_HORA_GERACAO = HoraChave
		oMovFHea.ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa   'Código da Empresa Humanus.
		oMovFHea.RemoveChavePrinc()

		' Only species recorded in vtCodEspecieProc had their sequence advanced, so only they are
		' stepped back.
		For i = 1 To iTotEspEx
			With oEspPag
				.CodEmpresa = "000"
				.CodEspecie = vtCodEspecieProc(i)
				.TotalSet = False
				.MontaSet()
				If .Retorno = 0 Then
					' The current stored value is read by MontaSet and lowered by one, never below
					' zero.
					.InicNroSeqTitulo = Val(.InicNroSeqTitulo) - 1
					If .InicNroSeqTitulo < 0 Then
						.InicNroSeqTitulo = 0
					End If
					.BuscaChave()
					.Salva(2) 'forçar alteração
				End If
			End With
		Next i

		' Flags are cleared on the rows that phase 3 found not yet integrated (dsetMarca).
		' Before phase 3 there are none, and it goes straight to the audit entry.
		If dsetMarca Is Nothing Then GoTo Registra
		' The unmarking loop reuses bar100 from the phase 3 count, since dsetMarca came from the
		' same query.
		iQtd = 0
		dset = dsetMarca

		iErro = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Inicializando... ", "", 0)

		' Walks the rows as they were read before marking. The test below uses their old flag to
		' tell new marks from old ones.
		Do While Not dset.EOF

			' Same row key as the marking update, setting the flag back to 0.
			Sql = "UPDATE FICHAFINANC_DETALHE SET finProcMovIntFin = 0"
			Sql = Sql & " WHERE "
			Sql = Sql & " finCodPessoa = " & dset.Fields("finCodPessoa").Value
			Sql = Sql & " AND finTipoFolha ='" & dset.Fields("finTipoFolha").Value & "'"
			Sql = Sql & " AND finTipoFolhaSecund ='" & dset.Fields("finTipoFolhaSecund").Value & "'"
			Sql = Sql & " AND finDataCompet = " & dset.Fields("finDataCompet").Value
			Sql = Sql & " AND finDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
			Sql = Sql & " AND finCaracFolha = " & dset.Fields("finCaracFolha").Value
			Sql = Sql & " AND finCodigoRubrica = " & dset.Fields("finCodigoRubrica").Value

			' A row that an earlier run had integrated keeps its mark.
			If Val("" & dset.Fields("finProcMovIntFin").Value) <> 1 Then HSIS.BDConexao.Execute(Sql)

			iQtd = iQtd + 1
			If iQtd Mod 100 = 0 Then
				iErro = CR_fSetProgresso("Geração Integração Contas a Pagar...", 1, "Desmarcando Registros Processados...", "Fase 1/1", CShort(iQtd * bar100))
			End If

			dset.MoveNext()
			DoEvents6()

		Loop

		CR_sResetProgresso()
		' Ends the error handling and leaves through Sair, which restores the mouse pointer.
		Resume Sair

	End Sub
End Class
