' Handles part of a payment-integration form: double-clicking a row of the grEspPg grid toggles
' its check picture after both competence fields pass validation, and the competence text boxes
' copy their values into the form fields llCompetencia/lsDtCompet and llCompetenciaF/lsDtCompetF.
' fBuscaCalendario finds an enabled FIN_CALEND_HEADER row by falling back from the company and
' branch to wider defaults, and returns its code and description through ByRef arguments.
' fCargaCtaEstr reads the selected species in vtCodEspecie, loads the matching subgroup and
' master-account rows into parallel form arrays, and fills vtCSGI/vtCSGF with each subgroup's
' first and last array index. Both functions share one error pattern: CR_TrataErros returns a
' code, 4 retries the failing statement, 5 skips it, and anything else marks failure and jumps to
' the recordset cleanup at L0.
Partial Friend Class f77GeraIntegracaoCPagarNew
	Inherits VBLibrary.VB6Form

	Private Sub grEspPg_DblClick() Handles grEspPg.DblClick
		
		Dim sMensagem As String
		Dim J As Short
		Dim lErro As Short
		
		
		' The start competence is checked first, so when both fields are invalid only the start
		' field is reported and focused; SSTab1 is switched to tab 0 before SetFocus so the
		' control is visible when it takes focus.
		If oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crCmpInv Then
			lErro = 535
			J = 16
			sMensagem = "Crítica"
			oErr.CR_Msg(lErro, J, sMensagem)
			SSTab1.Tab = 0
			txeCompet.SetFocus()
			
		ElseIf oLib.CR_fValidaCompetencia(txeCompetF.FormattedText) = CRLib80.crEnumValCompetencia.crCmpInv Then 
			
			lErro = 535
			J = 16
			sMensagem = "Crítica"
			oErr.CR_Msg(lErro, J, sMensagem)
			SSTab1.Tab = 0
			txeCompetF.SetFocus()
		Else
			
			With grEspPg
				.Col = 0
				' An empty first column means the clicked row holds no species, so nothing is
				' toggled, but the pointer reset and Col = 0 below still run.
				If .Text <> "" Then
					
					' Extends the selection to the last column so the whole row is highlighted,
					' then moves to column 2, which holds the check picture.
					.ColSel = .Cols - 1
					.Col = 2
					Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
					
					' Picture handles are compared because the cell holds a copy of picOk's image;
					' a match means the row is checked, so it is cleared, otherwise it is checked.
					If VBLibrary.VB6Support.GetPictureHandle6(.CellPicture) = VBLibrary.VB6Support.GetPictureHandle6(picOk.Picture) Then
						
						.CellPicture = VBLibrary.VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
					Else
						
						.CellPicture = picOk.Picture
					End If
					
					' Runs after every toggle, checked or unchecked, while the hourglass pointer
					' is still shown.
					sBuscaFolhas()
					
				End If
				
			End With 
			Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
			grEspPg.Col = 0
			
		End If
	End Sub
	
	
	Private Sub txeCompet_Change() Handles txeCompet.Change
		' Every edit of the start competence overwrites the end competence with the same value, so
		' a user who wants a range must edit the end field after the start field.
		txeCompetF.Text = CStr(CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet))
	End Sub
	
	
	Private Sub txeCompet_KeyPress(ByRef KeyAscii As Short) Handles txeCompet.KeyPress
		
		' Enter and LostFocus do the same thing: they store the value both as a number in
		' llCompetencia and as text in lsDtCompet; an empty field resets them to 0 and "".
		If KeyAscii = System.Windows.Forms.Keys.Return Then
			If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
				llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
				lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
			Else
				llCompetencia = 0
				lsDtCompet = ""
			End If
		End If
	End Sub


	Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
		If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
			llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
			lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
		Else
			llCompetencia = 0
			lsDtCompet = ""
		End If
	End Sub
	
	
	Private Sub txeCompetF_KeyPress(ByRef KeyAscii As Short) Handles txeCompetF.KeyPress
		
		' Same rule as the start field, applied to the end competence fields llCompetenciaF and
		' lsDtCompetF.
		If KeyAscii = System.Windows.Forms.Keys.Return Then
			If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF) <> "" Then
				llCompetenciaF = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF)
				lsDtCompetF = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF)
			Else
				llCompetenciaF = 0
				lsDtCompetF = ""
			End If
		End If
	End Sub


	Private Sub txeCompetF_LostFocus() Handles txeCompetF.LostFocus
		If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF) <> "" Then
			llCompetenciaF = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF)
			lsDtCompetF = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF)
		Else
			llCompetenciaF = 0
			lsDtCompetF = ""
		End If
	End Sub
	
	
	''' <summary>
	''' Returns True and fills pCodCalend/pDenCalend from the first enabled header found in this
	''' order: company and branch, company with branch 0, company '000' with the branch read from
	''' GEF parameter 49, then company '000' with branch 0. Returns False when none match.
	''' </summary>
	Private Function fBuscaCalendario(ByVal pCodEmpresa As String, ByVal pNroFilial As Short, ByRef pCodCalend As String, ByRef pDenCalend As String) As Boolean
		
		On Error GoTo L1
		
		Dim RdoCalendario As ADODB.Recordset
		Dim sCodEmpr As String
		Dim sSQL As String
		Dim lTRNSF_EMPR_AUTO As Short
		
		sCodEmpr = ""
		
		sSQL = "SELECT * FROM FIN_CALEND_HEADER"
		
		' Outputs are cleared before any query, so a False result always comes back with empty
		' code and description.
		pCodCalend = ""
		pDenCalend = ""
		
		sSQL = sSQL & " WHERE CodEmpresa = '" & Replace(pCodEmpresa, "'", "''") & "'"
		sSQL = sSQL & " AND NroFilial = " & CStr(pNroFilial)
		' Only headers whose Habilitado is null or 0 qualify, at every fallback level.
		sSQL = sSQL & " AND (Habilitado Is Null OR Habilitado = 0)"
		
		RdoCalendario = ZENTATRA.BDConexao.Execute(sSQL)
		
		If RdoCalendario.EOF Then
			
			sSQL = "SELECT * FROM FIN_CALEND_HEADER"
			
			sSQL = sSQL & " WHERE CodEmpresa = '" & Replace(pCodEmpresa, "'", "''") & "'"
			sSQL = sSQL & " AND NroFilial = 0"
			sSQL = sSQL & " AND (Habilitado Is Null OR Habilitado = 0)"
			
			RdoCalendario.Close()
			RdoCalendario = Nothing
			RdoCalendario = ZENTATRA.BDConexao.Execute(sSQL)
			
			If RdoCalendario.EOF Then
				
				' sCodEmpr starts as "", so if the parameter lookup leaves it unchanged, Val gives
				' 0 and this third query matches the same rows as the fourth.
				If oFAD.CR_fGetParamGEF(2, pCodEmpresa, pNroFilial, 49, sCodEmpr) Then
					lTRNSF_EMPR_AUTO = 1
				Else
					lTRNSF_EMPR_AUTO = 0
				End If
				
				sSQL = "SELECT * FROM FIN_CALEND_HEADER"
				
				sSQL = sSQL & " WHERE CodEmpresa = '000'"
				sSQL = sSQL & " AND NroFilial = " & Val(sCodEmpr)
				sSQL = sSQL & " AND (Habilitado Is Null OR Habilitado = 0)"
				
				RdoCalendario.Close()
				RdoCalendario = Nothing
				RdoCalendario = ZENTATRA.BDConexao.Execute(sSQL)
				
				If RdoCalendario.EOF Then
					
					sSQL = "SELECT * FROM FIN_CALEND_HEADER"
					sSQL = sSQL & " WHERE CodEmpresa = '000'"
					sSQL = sSQL & " AND NroFilial = 0"
					sSQL = sSQL & " AND (Habilitado Is Null OR Habilitado = 0)"
					
					RdoCalendario.Close()
					RdoCalendario = Nothing
					RdoCalendario = ZENTATRA.BDConexao.Execute(sSQL)
					
					If RdoCalendario.EOF Then
						fBuscaCalendario = False
					Else
						
						pCodCalend = RdoCalendario.Fields("CodCalend").Value
						pDenCalend = RdoCalendario.Fields("Descricao").Value
						
						fBuscaCalendario = True
					End If
					
				Else
					
					
					pCodCalend = RdoCalendario.Fields("CodCalend").Value
					pDenCalend = RdoCalendario.Fields("Descricao").Value
					
					fBuscaCalendario = True
				End If
				
			Else
				
				pCodCalend = RdoCalendario.Fields("CodCalend").Value
				pDenCalend = RdoCalendario.Fields("Descricao").Value
				
				fBuscaCalendario = True
			End If
			
		Else
			
			pCodCalend = RdoCalendario.Fields("CodCalend").Value
			pDenCalend = RdoCalendario.Fields("Descricao").Value
			
			fBuscaCalendario = True
		End If
		
L0: 
		If Not RdoCalendario Is Nothing Then
			RdoCalendario.Close()
		End If
		RdoCalendario = Nothing
		
		sSQL = ""
		
		Exit Function
		
L1: 
		' lTRNSF_EMPR_AUTO is reused to hold the handler's code: 4 re-executes the failing
		' statement, 5 continues after it, and any other value returns False through the cleanup
		' at L0.
		lTRNSF_EMPR_AUTO = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Busca Calendário")
		Select Case lTRNSF_EMPR_AUTO
			Case 4
				Resume 
			Case 5
				Resume Next
		End Select
		
		fBuscaCalendario = False
		Resume L0
		
	End Function
	
	
	''' <summary>
	''' Returns True (nonzero) when a load error, a missing link or an abrangência rule stops the
	''' load, and False when the arrays were filled and both rules pass; callers must test for
	''' nonzero, not for a specific value.
	''' </summary>
	Private Function fCargaCtaEstr(ByRef pCodEmpresa As String) As Short
		
		On Error GoTo L1
		
		Dim RdoPlnCnt As ADODB.Recordset
		Dim J As Short
		Dim lSubAux As Short
		Dim lTotSub As Short
		Dim lIndice As Short
		Dim bFlagPDCPDD As Boolean
		Dim bFlagOutrosGrupamentos As Boolean
		Dim sOBANCARIO As String
		Dim sMsg As String
		
		bFlagPDCPDD = False
		bFlagOutrosGrupamentos = False
		sMsg = ""
		
		' iCtblTransf ends as 2 if any row has grouping PDC or PDD, otherwise 1 if any row has PA,
		' otherwise 0; PDC/PDD wins whatever the row order.
		iCtblTransf = 0
		
		Sql = "SELECT Max(gsgCodSubGrupo) AS M"
		Sql = Sql & " FROM GRUPAMENTO"
		Sql = Sql & " WHERE gsgCodEmpresa ='" & Replace(P_EmpRubrica, "'", "''") & "'"
		Sql = Sql & " AND gsgCodGrupo = " & CStr(vrCodGrupo)
		
		RdoPlnCnt = ZENTATRA.BDConexao.Execute(Sql)
		
		If RdoPlnCnt.EOF Then
			lTotSub = 0
		Else
			If IsDBNull(RdoPlnCnt.Fields("m").Value) Then
				lTotSub = 0
			Else
				lTotSub = RdoPlnCnt.Fields("m").Value
			End If
		End If
		
		' vtCSGI and vtCSGF are indexed by subgroup code from 0 to the highest code in GRUPAMENTO
		' (0 when there is no row or the max is null), so every gcoCodSubGrupo loaded below must
		' fall within that range.
		ReDim vtCSGI(lTotSub)
		ReDim vtCSGF(lTotSub)
		
		Sql = "SELECT GRUPAMENTO_CONTABILIZACAO.*, gsgCodGrupamento, cstCaractOrganiz, FIN_ESPECIE_PAGTO.*"
		Sql = Sql & " FROM GRUPAMENTO_CONTABILIZACAO, GRUPAMENTO, CONTA_ESTRUTURA, FIN_ESPECIE_PAGTO"
		Sql = Sql & " WHERE gcoCodEmpresa ='" & Replace(P_EmpRubrica, "'", "''") & "'"
		Sql = Sql & " AND gcoCodGrupo = " & CStr(vrCodGrupo)
		Sql = Sql & " AND gcoCodPlanoContas = '" & Replace(vrTpPlanoUtl, "'", "''") & "'"
		Sql = Sql & " AND gcoCodEmpresa = gsgCodEmpresa"
		Sql = Sql & " AND gcoCodGrupo = gsgCodGrupo"
		Sql = Sql & " AND gcoCodSubGrupo = gsgCodSubGrupo"
		Sql = Sql & " AND gcoCodPlanoContas = cstCodPlanoContas"
		Sql = Sql & " AND gcoCodContaEstrutMestra = cstCodContaEstrutMestra"
		' The structure-account company is "000" when P_EmpPlnContbl is "000", and pCodEmpresa
		' otherwise.
		Sql = Sql & " AND cstCodEmpresa = '" & Replace(If(P_EmpPlnContbl = "000", P_EmpPlnContbl, pCodEmpresa), "'", "''") & "'"
		Sql = Sql & " AND cstCodEmpresa = CodEmpresaPlanoContas"
		Sql = Sql & " AND cstCodPlanoContas=CodPlanoContas"
		Sql = Sql & " AND cstCodContaEstrutMestra = CodContaEstruturaMestra"
		
		' Builds "AND (CodEspecie = 'a' OR CodEspecie = 'b' ...)" from vtCodEspecie starting at
		' index 1, so the selected species must be stored there before the call.
		For lIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodEspecie, 1)
			If lIndice = 1 Then
				Sql = Sql & " AND (CodEspecie = '" & Replace(vtCodEspecie(lIndice), "'", "''") & "'"
			Else
				Sql = Sql & " OR CodEspecie = '" & Replace(vtCodEspecie(lIndice), "'", "''") & "'"
			End If
		Next 
		
		Sql = Sql & ")"
		
		' Sorting by subgroup first keeps each subgroup's rows together, which the start/end index
		' tracking in the loop depends on.
		Sql = Sql & " ORDER BY gcoCodSubGrupo, cstNatureza, gcoCodContaEstrutMestra ASC"
		
		RdoPlnCnt.Close()
		RdoPlnCnt = Nothing
		RdoPlnCnt = ZENTATRA.BDConexao.Execute(Sql)
		
		If RdoPlnCnt.EOF Then
			
			' No matching row means the selected species have no linked subgroup and master
			' account, so the load stops with True.
			VBLibrary.VB6Methods.MsgBox6("Inconsistência na vinculação dos subgrupos contábeis à(s) conta(s) mestra(s) vinculada(s) à(s) especie(s) selecionadas!", MsgBoxStyle.Critical, "Crítica")
			fCargaCtaEstr = True
			
		Else
			
			lSubAux = 0
			lIndice = 0
			
			Do While Not RdoPlnCnt.EOF
				
				If UCase("" & RdoPlnCnt.Fields("gsgCodGrupamento").Value) = "PDC" Or UCase("" & RdoPlnCnt.Fields("gsgCodGrupamento").Value) = "PDD" Then
					iCtblTransf = 2
				ElseIf UCase("" & RdoPlnCnt.Fields("gsgCodGrupamento").Value) = "PA" Then 
					If iCtblTransf <> 2 Then
						iCtblTransf = 1
					End If
				End If
				
				lIndice = lIndice + 1
				' Example: rows with subgroups 1, 1, 3 get indexes 1, 2, 3, giving vtCSGI(1)=1,
				' vtCSGF(1)=2, vtCSGI(3)=3 and vtCSGF(3)=3; subgroup codes with no rows keep 0 in
				' both arrays.
				If lSubAux = 0 Then
					vtCSGI(RdoPlnCnt.Fields("gcoCodSubGrupo").Value) = lIndice
					J = RdoPlnCnt.Fields("gcoCodSubGrupo").Value
					lSubAux = 1
				Else
					If RdoPlnCnt.Fields("gcoCodSubGrupo").Value <> J Then
						vtCSGF(J) = lIndice - 1
						vtCSGI(RdoPlnCnt.Fields("gcoCodSubGrupo").Value) = lIndice
						J = RdoPlnCnt.Fields("gcoCodSubGrupo").Value
					End If
				End If
				
				' The parallel arrays grow by one slot per row and share the index lIndice;
				' vtCodEspecie, which held the filter list, is resized and overwritten here, so
				' after the loop it holds one species per loaded row.
				ReDim Preserve vtCodSubGrupo(lIndice)
				ReDim Preserve vtCodContaEstrutMestra(lIndice)
				ReDim Preserve vtPercentual(lIndice)
				ReDim Preserve vtCodGrupamento(lIndice)
				ReDim Preserve vtCodCentroResultado(lIndice)
				ReDim Preserve vtCaractOrganiz(lIndice)
				ReDim Preserve vtCodEspecie(lIndice)
				ReDim Preserve vtFloutDtTitulo(lIndice)
				ReDim Preserve vtNroDiasFlout(lIndice)
				ReDim Preserve vtSinalFlout(lIndice)
				ReDim Preserve vtPagtoTitulo(lIndice)
				ReDim Preserve vtUtilizaCalendario(lIndice)
				
				vtCodSubGrupo(lIndice) = RdoPlnCnt.Fields("gcoCodSubGrupo").Value
				vtCodContaEstrutMestra(lIndice) = RdoPlnCnt.Fields("gcoCodContaEstrutMestra").Value
				' The percentage is stored after formatting by CR_fFormataValor, not as the raw
				' field value.
				vtPercentual(lIndice) = oLib.CR_fFormataValor(RdoPlnCnt.Fields("gcoPercentual").Value)
				vtCodGrupamento(lIndice) = RdoPlnCnt.Fields("gsgCodGrupamento").Value
				vtCodCentroResultado(lIndice) = "" & RdoPlnCnt.Fields("gcoReserva").Value
				vtCaractOrganiz(lIndice) = RdoPlnCnt.Fields("cstCaractOrganiz").Value
				
				' Null species and null calendar or flout settings are stored as "" or 0, so later
				' code never sees DBNull in these arrays.
				If IsDBNull(RdoPlnCnt.Fields("CodEspecie").Value) Then
					vtCodEspecie(lIndice) = ""
				Else
					vtCodEspecie(lIndice) = RdoPlnCnt.Fields("CodEspecie").Value
				End If
				
				If IsDBNull(RdoPlnCnt.Fields("UtilizaCalendario").Value) Then
					vtUtilizaCalendario(lIndice) = 0
				Else
					vtUtilizaCalendario(lIndice) = RdoPlnCnt.Fields("UtilizaCalendario").Value
				End If
				
				If IsDBNull(RdoPlnCnt.Fields("FloutDtTitulo").Value) Then
					vtFloutDtTitulo(lIndice) = 0
				Else
					vtFloutDtTitulo(lIndice) = RdoPlnCnt.Fields("FloutDtTitulo").Value
				End If
				
				If IsDBNull(RdoPlnCnt.Fields("NroDiasFlout").Value) Then
					vtNroDiasFlout(lIndice) = 0
				Else
					vtNroDiasFlout(lIndice) = RdoPlnCnt.Fields("NroDiasFlout").Value
				End If
				
				If IsDBNull(RdoPlnCnt.Fields("SinalFlout").Value) Then
					vtSinalFlout(lIndice) = 0
				Else
					vtSinalFlout(lIndice) = RdoPlnCnt.Fields("SinalFlout").Value
				End If
				
				If IsDBNull(RdoPlnCnt.Fields("PagtoTitulo").Value) Then
					vtPagtoTitulo(lIndice) = 0
				Else
					vtPagtoTitulo(lIndice) = RdoPlnCnt.Fields("PagtoTitulo").Value
				End If
				
				' Abrangências 19, 20, 22 and 23 set one flag, and 21, 24, 25 and 26 set the
				' other; they are checked against the project-rateio setting once the loop ends.
				If RdoPlnCnt.Fields("cstCaractOrganiz").Value = 19 Or RdoPlnCnt.Fields("cstCaractOrganiz").Value = 20 Or RdoPlnCnt.Fields("cstCaractOrganiz").Value = 22 Or RdoPlnCnt.Fields("cstCaractOrganiz").Value = 23 Then
					bFlagPDCPDD = True
				End If
				
				If RdoPlnCnt.Fields("cstCaractOrganiz").Value = 21 Or RdoPlnCnt.Fields("cstCaractOrganiz").Value = 24 Or RdoPlnCnt.Fields("cstCaractOrganiz").Value = 25 Or RdoPlnCnt.Fields("cstCaractOrganiz").Value = 26 Then
					bFlagOutrosGrupamentos = True
				End If
				
				' Written on every row, so vtCSGF always holds the index of the latest row of its
				' subgroup, including the last subgroup, which the change check above never
				' closes.
				vtCSGF(RdoPlnCnt.Fields("gcoCodSubGrupo").Value) = lIndice
				RdoPlnCnt.MoveNext()
			Loop 
			
			' The first flag is checked first, so when both rules apply only the first message is
			' shown; either message returns True.
			If bFlagPDCPDD And CTLib.CT_TipoRateioProjeto Then
				sMsg = "As abrangências 19-Empresa com geração de registros por filial/projeto/colaborador, 20-"
				sMsg = sMsg & "Filal/Projeto, 22-Global com geração de Registros por Projeto, 23-Global com geração"
				sMsg = sMsg & " de registros por centro de custo e projeto"
				sMsg = sMsg & " só podem ser utilizadas quando a contabilização for gerada a partir"
				sMsg = sMsg & " do rateio por projeto."
				VBLibrary.VB6Methods.MsgBox6(sMsg, MsgBoxStyle.Critical, "Crítica")
				fCargaCtaEstr = True
			ElseIf bFlagOutrosGrupamentos And CTLib.CT_TipoRateioProjeto = 0 Then 
				sMsg = "As abrangências 21-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Projeto/Atividade,"
				sMsg = sMsg & " 24-Global com Geração de Registros por Filial/CentroCusto/M.D.O."
				sMsg = sMsg & ", 25-Global com Geração de Registros por Filial/CentroCusto/M.D.O./ (Conta p/M.D.O.)"
				sMsg = sMsg & "e 26-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Projeto/Atividade (Conta p/M.D.O.)"
				sMsg = sMsg & " só podem ser utilizadas quando a contabilização for gerada a partir"
				sMsg = sMsg & " do rateio por projeto/atividade."
				VBLibrary.VB6Methods.MsgBox6(sMsg, MsgBoxStyle.Critical, "Crítica")
				fCargaCtaEstr = True
			Else
				fCargaCtaEstr = False
			End If
			
		End If
		
L0: 
		If Not RdoPlnCnt Is Nothing Then
			RdoPlnCnt.Close()
		End If
		RdoPlnCnt = Nothing
		
		Exit Function
		
L1: 
		' lTotSub is reused to hold the handler's code: 5 continues after the failing statement,
		' and any other value returns True through the cleanup at L0.
		lTotSub = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "CargaContaEstrutura")
		Select Case lTotSub
			
			Case 5
				Resume Next
		End Select
		
		fCargaCtaEstr = True
		Resume L0
		
	End Function
End Class
