' Builds an auxiliary accounting plan and answers lookups used while generating payroll
' accounting. fGeraEstrAux clears the auxiliary plan and copies the account structure and the
' accounting groupings from the main plan. It then creates one detail account per master account
' for each filial, cost center or project, all numbered by one running counter. The lookup
' functions read the form's shared fields (competence, person, filial, date range) and write what
' they find into other shared fields, such as the salary type or the prior lotação and cost
' center. Callers must therefore set the inputs first and read the outputs right after the call.
' Each function returns a Short status, and -1 when the error handler gives up, after closing any
' open recordset at the Trata_Erro label.
Partial Friend Class f77GeraContabilizacao
	Inherits VBLibrary.VB6Form
	
	''' <summary>
	''' Returns 1 when every lotação of company P_EmpLotac has a MAPA_CUSTO entry, so the query
	''' finds nothing. Returns 0 when at least one lotação is unmapped, and -1 if the error handler
	''' gives up.
	''' </summary>
	Private Function fVerVincLot() As Short
		Dim sSQL As String = ""
		On Error GoTo TrataErro
		sSQL = "SELECT lotCodLotacao FROM LOTACAO WHERE lotCodEmpresa='" & CR77Lib.P_EmpLotac & "'"
		sSQL = sSQL & " AND lotCodLotacao NOT IN (SELECT mapCodLotacao"
		sSQL = sSQL & " FROM MAPA_CUSTO WHERE mapCodEmpresa='" & CR77Lib.P_EmpLotac & "')"
		Dim rs As ADODB.Recordset = CR77LibLogin.HSIS.BDConexao.Execute(sSQL)
		If (rs.EOF) Then
			fVerVincLot = 1
		Else
			' False converts to 0 in the Short result.
			fVerVincLot = False
		End If
' Cleanup is reached both on normal completion and through Resume Trata_Erro; rs may be Nothing if
' Execute failed.
Trata_Erro: 
		If Not rs Is Nothing Then rs.Close()
		rs = Nothing
		sSQL = ""
		Exit Function
TrataErro: 
		' Retry re-runs the failing statement and Ignore continues with the next one; any other
		' answer falls through to report -1.
		Select Case CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), False, "Verif. vinc. Lotação x CCusto")
			Case vbRetry
				Resume 
			Case vbIgnore
				Resume Next
		End Select
		fVerVincLot = -1
		Resume Trata_Erro
	End Function
	
	''' <summary>
	''' Loads the salary type, receipt code, person type and labor code of pCodPessoa for competence
	''' llCompetencia into the shared fields. They stay empty when the person has no header for that
	''' competence. The result is 0, or -1 after an error.
	''' </summary>
	Private Function fPsqFF(ByVal pCodPessoa As Integer) As Short
		On Error GoTo TrataErro
		sTipoSalario = ""
		sCodRecebimento = ""
		sTipoPessoa = ""
		sCodMaoObra = ""
		sql = "SELECT fihTipoSalario, fihCodRecebimento, fihCodMaoObra, fihTipoPessoa"
		sql = sql & " FROM FICHAFINANC_HEADER" & CR77LibLogin.HSIS.WithNolock
		sql = sql & " WHERE fihCodPessoa = " & pCodPessoa
		sql = sql & " AND fihDataCompet = " & llCompetencia
		sql = sql & " AND fihCodEmpresa='" & CR77LibLogin.HSIS.CodEmpresa & "'"
		' Sorted by newest validity start, then newest payment date, so reading only the first row
		' gives the latest header.
		sql = sql & " ORDER BY fihDtInicVigencia DESC, fihDataPagto DESC"
		Dim rs As ADODB.Recordset = CR77LibLogin.HSIS.BDConexao.Execute(sql)
		If Not rs.EOF Then
			sTipoSalario = rs.Fields("fihTipoSalario").Value
			sCodRecebimento = rs.Fields("fihCodRecebimento").Value
			sTipoPessoa = rs.Fields("fihTipoPessoa").Value
			sCodMaoObra = rs.Fields("fihCodMaoObra").Value
		End If
		fPsqFF = False
Trata_Erro: 
		If Not rs Is Nothing Then rs.Close()
		rs = Nothing
		Exit Function
TrataErro: 
		' Only Ignore resumes here; this handler has no retry branch.
		Select Case CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), False, "Pesquisa Ficha Financeira")
			Case vbIgnore
				Resume Next
		End Select
		fPsqFF = -1
		Resume Trata_Erro
	End Function
	
	''' <summary>
	''' Same as fPsqFF, but reads the lotação apportionment table and takes the row with the latest
	''' payment date.
	''' </summary>
	Private Function fPsqRt(ByVal pCodPessoa As Integer) As Short
		On Error GoTo TrataErro
		sTipoSalario = ""
		sCodRecebimento = ""
		sTipoPessoa = ""
		sCodMaoObra = ""
		sql = "SELECT rtlTipoSalario, rtlCodRecebimento, rtlCodMaoObra, rtlTipoPessoa"
		sql = sql & " FROM RATEIO_LOTAC"
		sql = sql & " WHERE rtlCodPessoa = " & pCodPessoa
		sql = sql & " AND rtlDataCompet = " & llCompetencia
		sql = sql & " AND rtlCodEmpresa='" & CR77LibLogin.HSIS.CodEmpresa & "'"
		sql = sql & " ORDER BY rtlDataPagto Desc"
		Dim rs As ADODB.Recordset = CR77LibLogin.HSIS.BDConexao.Execute(sql)
		If Not rs.EOF Then
			sTipoSalario = rs.Fields("rtlTipoSalario").Value
			sCodRecebimento = rs.Fields("rtlCodRecebimento").Value
			sTipoPessoa = rs.Fields("rtlTipoPessoa").Value
			sCodMaoObra = rs.Fields("rtlCodMaoObra").Value
		End If
		fPsqRt = False
Trata_Erro: 
		If Not rs Is Nothing Then rs.Close()
		rs = Nothing
		Exit Function
TrataErro: 
		Select Case CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), False, "Inclusão de Ocorrência")
			Case vbIgnore
				Resume Next
		End Select
		fPsqRt = -1
		Resume Trata_Erro
	End Function
	
	''' <summary>
	''' Decides whether person lCodPessoaPsq has a lotação entry inside dtInicio..dtFim at filial
	''' iFilialPsq. If so, it stores the lotação, filial and cost center held before dtInicio.
	''' Returns 1 when such a previous lotação is found, 0 otherwise, and -1 on error.
	''' </summary>
	Private Function fVerifTransf() As Short
		On Error GoTo TrataErro
		sCodLotacGer = ""
		sCodCCustoGer = ""
		iNroFilialGer = 0
		sql = "SELECT PESSOA_FUNC.pfuDtInicioContrato, HIST_LOTACAO.*"
		sql = sql & " FROM PESSOA_FUNC, HIST_LOTACAO"
		sql = sql & " WHERE pfuCodPessoa=" & lCodPessoaPsq
		sql = sql & " AND pfuCodPessoa = hltCodPessoa"
		sql = sql & " AND hltCodEmpresa ='" & CR77LibLogin.HSIS.CodEmpresa & "'"
		sql = sql & " AND hltNroFilial = " & iFilialPsq
		' Both dates go through CR_FormatData so the literal suits the database class in BDClasse.
		sql = sql & " AND hltDataEntrada <= " & CR77Lib.oLib.CR_FormatData(CStr(dtFim), CR77LibLogin.HSIS.BDClasse)
		sql = sql & " AND hltDataEntrada >= " & CR77Lib.oLib.CR_FormatData(CStr(dtInicio), CR77LibLogin.HSIS.BDClasse)
		Dim rs As ADODB.Recordset = CR77LibLogin.HSIS.BDConexao.Execute(sql)
		If rs.EOF Then
			fVerifTransf = False
		Else
			' Comparing both values as yyyy/mm/dd text makes string order follow calendar order. A
			' contract that began after dtInicio has no earlier lotação to report, so the result
			' is 0.
			If VBLibrary.VB6Methods.Format6(rs.Fields("pfuDtInicioContrato").Value, "yyyy/mm/dd", 0, 0) > VBLibrary.VB6Methods.Format6(dtInicio, "yyyy/mm/dd", 0, 0) Then
				fVerifTransf = False
			Else
				' This query has no filial filter, so the previous entry may belong to another
				' filial; that is why its hltNroFilial is kept.
				sql = "SELECT * FROM HIST_LOTACAO"
				sql = sql & " WHERE hltCodPessoa=" & lCodPessoaPsq
				sql = sql & " AND hltCodEmpresa ='" & CR77LibLogin.HSIS.CodEmpresa & "'"
				sql = sql & " AND hltDataEntrada < " & CR77Lib.oLib.CR_FormatData(CStr(dtInicio), CR77LibLogin.HSIS.BDClasse)
				sql = sql & " ORDER BY hltDataEntrada DESC"
				rs.Close()
				rs = Nothing
				rs = CR77LibLogin.HSIS.BDConexao.Execute(sql)
				If rs.EOF Then
					fVerifTransf = False
				Else
					sCodLotacGer = rs.Fields("hltCodLotacao").Value
					iNroFilialGer = rs.Fields("hltNroFilial").Value
					sql = "SELECT * FROM MAPA_CUSTO"
					' The cost center mapping uses the lotação company P_EmpLotac, not the login
					' company.
					sql = sql & " WHERE mapCodEmpresa = '" & CR77Lib.P_EmpLotac & "'"
					sql = sql & " AND mapCodLotacao = '" & sCodLotacGer & "'"
					rs.Close()
					rs = Nothing
					rs = CR77LibLogin.HSIS.BDConexao.Execute(sql)
					If Not rs.EOF Then
						sCodCCustoGer = rs.Fields("mapCodCentroCusto").Value
					End If
					' The result is still 1 when the lotação has no mapping; sCodCCustoGer then
					' stays empty.
					fVerifTransf = 1
				End If
			End If
		End If
Trata_Erro: 
		If Not rs Is Nothing Then rs.Close()
		rs = Nothing
		Exit Function
TrataErro: 
		Select Case CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), False, "Verif. Transf. Lotação")
			Case vbRetry
				Resume 
			Case vbIgnore
				Resume Next
		End Select
		fVerifTransf = -1
		Resume Trata_Erro
	End Function
	
	''' <summary>
	''' Rebuilds the auxiliary plan vrTpPlanoAux from plan vrTpPlano and returns 0 on success, or -1
	''' after an unrecovered error. The structure copy must run before account generation, because
	''' it fills vetEstrutura.
	''' </summary>
	Private Function fGeraEstrAux() As Short
		Dim oContaEstrut As New oContaEstrut
		Dim oContaContbl As New oContaContbl
		Dim oGrupoContab As New o77GrupoContabil
		Dim vetEstrutura() As String
		Dim rs As ADODB.Recordset
		Dim rsFilial As ADODB.Recordset
		Dim rs2 As ADODB.Recordset
		
		oContaEstrut.BD = CR77LibLogin.HSIS.BDConexao
		oContaEstrut.TipoBanco = CR77LibLogin.HSIS.BDClasse
		oContaContbl.BD = CR77LibLogin.HSIS.BDConexao
		oContaContbl.TipoBanco = CR77LibLogin.HSIS.BDClasse
		oGrupoContab.BD = CR77LibLogin.HSIS.BDConexao
		oGrupoContab.TipoBanco = CR77LibLogin.HSIS.BDClasse
		
		Dim sSQL As String = ""
		On Error GoTo TrataErro
		Dim Contador, NumeroItens As Integer
		Dim iSeqReduz As Integer
		NumeroItens = 0
		iSeqReduz = 0
		' Old rows of the auxiliary plan are removed first so the copies below do not collide with
		' rows from earlier runs.
		sSQL = "DELETE FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "'"
		sSQL = sSQL & " AND cstCodPlanoContas = '" & vrTpPlanoAux & "'"
		CR77LibLogin.HSIS.BDConexao.Execute(sSQL, -1)
		sSQL = "DELETE FROM CONTA_CONTABIL WHERE ccoCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "'"
		sSQL = sSQL & " AND ccoCodPlanoContas = '" & vrTpPlanoAux & "'"
		CR77LibLogin.HSIS.BDConexao.Execute(sSQL, -1)
		sSQL = "SELECT * FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "'"
		sSQL = sSQL & " AND cstCodPlanoContas = '" & vrTpPlano & "'"
		sSQL = sSQL & " ORDER BY cstCodContaEstrutMestra"
		rs = CR77LibLogin.HSIS.BDConexao.Execute(sSQL)
		' vetEstrutura is 1-based: ReDim Preserve grows it to NumeroItens+1 slots and slot 0 stays
		' unused, matching the 1 To NumeroItens loops below.
		While Not rs.EOF
			NumeroItens = NumeroItens + 1
			ReDim Preserve vetEstrutura(NumeroItens)
			vetEstrutura(NumeroItens) = rs.Fields("cstCodContaEstrutMestra").Value
			With oContaEstrut
				.CodEmpresa = rs.Fields("CstCodEmpresa").Value
				.CodPlanoContas = vrTpPlanoAux
				.CodContaEstrutMestra = rs.Fields("cstCodContaEstrutMestra").Value
				.Denominacao = rs.Fields("cstDenominacao").Value
				.Natureza = rs.Fields("cstNatureza").Value
				' The characteristic code follows the selected generation option. Option 1 gives
				' 6, option 2 gives 7, and anything else gives 20 for projects.
				If opGeracao.Item(1).Value = True Then
					.CaractOrganiz = 6
				Else
					If opGeracao.Item(2).Value = True Then
						.CaractOrganiz = 7
					Else
						.CaractOrganiz = 20 '-- Rateio Projetos
					End If
				End If
				' The same oContaEstrut object is reused for every row, so each property is
				' reassigned before each Salva.
				.IdCaracFuncTipoSalar = 0
				.IdCaracFuncCodReceb = 0
				.IdCaracFuncTipoPessoa = 0
				.IdCaracFuncCodMaoObra = 0
				.Salva(1)
				rs.MoveNext()
			End With
		End While
		' Only filiais with a financial header in the current competence llCompetencia or the
		' previous one compet_ant get accounts.
		sSQL = "SELECT * FROM FILIAL WHERE filCodEmpresa = '" & CR77LibLogin.HSIS.CodEmpresa & "'"
		sSQL = sSQL & " AND filNroFilial IN (SELECT fihNroFilial FROM"
		sSQL = sSQL & " FICHAFINANC_HEADER" & CR77LibLogin.HSIS.WithNolock & " WHERE fihCodEmpresa='" & CR77LibLogin.HSIS.CodEmpresa & "'"
		sSQL = sSQL & " AND  (fihDataCompet = " & llCompetencia & " OR fihDataCompet = " & compet_ant & "))"
		sSQL = sSQL & " ORDER BY filNroFilial"
		rsFilial = CR77LibLogin.HSIS.BDConexao.Execute(sSQL)
		While Not rsFilial.EOF
			If opGeracao.Item(1).Value = True Then
				' iSeqReduz is shared by all filiais and modes. With 3 master accounts and 2
				' filiais in option 1, the detail codes run 1 to 3 for the first filial and 4 to 6
				' for the second.
				For Contador = 1 To NumeroItens
					With oContaContbl
						.CodEmpresa = CR77Lib.P_EmpPlnContbl
						.CodPlanoContas = vrTpPlanoAux
						.CodContaEstrutMestra = vetEstrutura(Contador)
						.CaracOrgEmpresa = CR77LibLogin.HSIS.CodEmpresa
						.CaracOrgFilial = rsFilial.Fields("FilNroFilial").Value
						' Fixed placeholder values fill the characteristics that this mode does
						' not split.
						.CaracOrgCentroCusto = "XXXXXXXXXXXXXXXXX"
						.CaracFuncTipoSalar = "X"
						.CaracFuncCodReceb = "X"
						.CaracFuncTipoPessoa = "XX"
						.CaracFuncCodMaoObra = "XX"
						iSeqReduz = iSeqReduz + 1
						.CodContaEstrutDetalhe = CStr(iSeqReduz)
						.CodContabilExportado = CStr(iSeqReduz)
						.CodHistorico = 1 '--extrato rubrica
						.CodComplHistorico = 0
						.Salva(1)
					End With
				Next 
			ElseIf opGeracao.Item(2).Value = True Then 
				' The cost centers are those mapped from lotações that appear in this filial's
				' headers for either competence.
				sSQL = "SELECT * FROM CENTRO_CUSTO WHERE ccuCodEmpresa = '" & CR77Lib.P_EmpCCusto & "'"
				sSQL = sSQL & " AND ccuCodCentroCusto IN(SELECT mapCodCentroCusto"
				sSQL = sSQL & " FROM MAPA_CUSTO, FICHAFINANC_HEADER" & CR77LibLogin.HSIS.WithNolock
				sSQL = sSQL & " WHERE mapCodEmpresa='" & CR77Lib.P_EmpLotac & "'"
				sSQL = sSQL & " AND mapCodLotacao = fihCodLotacao"
				sSQL = sSQL & " AND fihCodEmpresa = '" & CR77LibLogin.HSIS.CodEmpresa & "'"
				sSQL = sSQL & " AND (fihDataCompet = " & llCompetencia & " OR fihDataCompet = " & compet_ant & ")"
				sSQL = sSQL & " AND fihNroFilial = " & rsFilial.Fields("FilNroFilial").Value & ")"
				sSQL = sSQL & " ORDER BY ccuCodCentroCusto"
				' rs2 is closed before reuse because each filial opens a new query.
				If Not rs2 Is Nothing Then rs2.Close()
				rs2 = Nothing
				rs2 = CR77LibLogin.HSIS.BDConexao.Execute(sSQL)
				While Not rs2.EOF
					For Contador = 1 To NumeroItens
						With oContaContbl
							.CodEmpresa = CR77Lib.P_EmpPlnContbl
							.CodPlanoContas = vrTpPlanoAux
							.CodContaEstrutMestra = vetEstrutura(Contador)
							.CaracOrgEmpresa = CR77LibLogin.HSIS.CodEmpresa
							.CaracOrgFilial = rsFilial.Fields("FilNroFilial").Value
							.CaracOrgCentroCusto = rs2.Fields("ccuCodCentroCusto").Value
							.CaracFuncTipoSalar = "X"
							.CaracFuncCodReceb = "X"
							.CaracFuncTipoPessoa = "XX"
							.CaracFuncCodMaoObra = "XX"
							iSeqReduz = iSeqReduz + 1
							.CodContaEstrutDetalhe = CStr(iSeqReduz)
							.CodContabilExportado = CStr(iSeqReduz)
							.CodHistorico = 1 '--extrato rubrica
							.CodComplHistorico = 0
							.Salva(1)
						End With
					Next 
					rs2.MoveNext()
				End While
			Else
				' The project list depends only on company and competence, so every filial
				' receives the same projects. Each project code is stored in the cost center
				' characteristic.
				sSQL = "SELECT * FROM PROJETO"
				sSQL = sSQL & " WHERE prjCodProjeto IN (SELECT rtpCodProjeto"
				sSQL = sSQL & " FROM RATEIO_PROJETO"
				sSQL = sSQL & " WHERE rtpCodEmpresa='" & CR77LibLogin.HSIS.CodEmpresa & "'"
				sSQL = sSQL & " AND rtpDataCompet = " & llCompetencia & ")"
				sSQL = sSQL & " ORDER BY prjCodProjeto"
				If Not rs2 Is Nothing Then rs2.Close()
				rs2 = Nothing
				rs2 = CR77LibLogin.HSIS.BDConexao.Execute(sSQL)
				While Not rs2.EOF
					For Contador = 1 To NumeroItens
						With oContaContbl
							.CodEmpresa = CR77Lib.P_EmpPlnContbl
							.CodPlanoContas = vrTpPlanoAux
							.CodContaEstrutMestra = vetEstrutura(Contador)
							.CaracOrgEmpresa = CR77LibLogin.HSIS.CodEmpresa
							.CaracOrgFilial = rsFilial.Fields("FilNroFilial").Value
							.CaracOrgCentroCusto = rs2.Fields("prjCodProjeto").Value
							.CaracFuncTipoSalar = "X"
							.CaracFuncCodReceb = "X"
							.CaracFuncTipoPessoa = "XX"
							.CaracFuncCodMaoObra = "XX"
							iSeqReduz = iSeqReduz + 1
							.CodContaEstrutDetalhe = CStr(iSeqReduz)
							.CodContabilExportado = CStr(iSeqReduz)
							.CodHistorico = 1 '--extrato rubrica
							.CodComplHistorico = 0
							.Salva(1)
						End With
					Next 
					rs2.MoveNext()
				End While
			End If
			rsFilial.MoveNext()
		End While
		
		' Groupings for this group code in the auxiliary plan are replaced by copies of those in
		' the main plan.
		sSQL = "DELETE FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodEmpresa = '" & CR77Lib.P_EmpRubrica & "'"
		sSQL = sSQL & " AND gcoCodGrupo = " & vrCodGrupo
		sSQL = sSQL & " AND gcoCodPlanoContas = '" & vrTpPlanoAux & "'"
		CR77LibLogin.HSIS.BDConexao.Execute(sSQL, -1)
		sSQL = "SELECT * FROM GRUPAMENTO_CONTABILIZACAO"
		sSQL = sSQL & " WHERE gcoCodEmpresa = '" & CR77Lib.P_EmpRubrica & "'"
		sSQL = sSQL & " AND gcoCodGrupo = " & vrCodGrupo
		sSQL = sSQL & " AND gcoCodPlanoContas = '" & vrTpPlano & "'"
		sSQL = sSQL & " ORDER BY gcoCodSubGrupo, gcoCodContaEstrutMestra ASC"
		' rs still holds the exhausted structure recordset and is closed before it is reused.
		rs.Close()
		rs = Nothing
		rs = CR77LibLogin.HSIS.BDConexao.Execute(sSQL)
		While Not rs.EOF
			With oGrupoContab
				.CodEmpresa = rs.Fields("gcoCodEmpresa").Value
				.CodGrupo = rs.Fields("gcoCodGrupo").Value
				.CodSubGrupo = rs.Fields("gcoCodSubGrupo").Value
				.CodPlanoContas = vrTpPlanoAux
				.CodContaEstrutMestra = rs.Fields("gcoCodContaEstrutMestra").Value
				.Percentual = rs.Fields("gcoPercentual").Value
				.Salva(1)
			End With
			rs.MoveNext()
		End While
		fGeraEstrAux = False
Trata_Erro: 
		' Closes all three recordsets; each may be Nothing when an error came before it was
		' opened.
		If Not rs Is Nothing Then rs.Close()
		rs = Nothing
		If Not rsFilial Is Nothing Then rsFilial.Close()
		rsFilial = Nothing
		If Not rs2 Is Nothing Then rs2.Close()
		rs2 = Nothing
		Exit Function
TrataErro: 
		Select Case CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), False, "Geração Estrut. Auxiliar")
			Case vbRetry
				Resume 
			Case vbIgnore
				Resume Next
		End Select
		fGeraEstrAux = -1
		Resume Trata_Erro
	End Function
End Class
