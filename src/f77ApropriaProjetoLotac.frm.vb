' Computes the per-project apportionment of payroll values for the competence typed in txeCompet,
' for the payroll sheets checked in grid grCot. The click handler first validates the competence
' and copies the checked rows into the shared vt* arrays. It asks the user to confirm whenever a
' row's checked state disagrees with CR_f77GetFolhaProcesso. It then clears earlier results for
' those sheets and builds one FROM/WHERE clause in Sql, used first for a row count and then to
' read payroll items ordered by person and rubric. For each person it loads the valid project
' links into the shared tb* arrays and requires exactly one preponderant link. It then writes each
' item either wholly to that link or split by participation. Problems are written to a log file
' and shown in f77Resumo at the end.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VBLibrary.VB6Methods
Imports VBLibrary.VB6FileMethods
Imports VBLibrary.VB6ArrayMethods

Partial Class f77ApropriaProjetoLotac
	Inherits VBLibrary.VB6Form
	
	Private Sub cmdGeraRateio_Click() Handles cmdGeraRateio.Click
		Dim iCtRegPrgVeh As Short
		Dim bFlagPreponderante As Boolean
		On Error GoTo Erro
		
		Dim iRet As Short
		Dim i As Short
		Dim iNumCh As Short
		Dim folha As Short
		
		Dim iNumReg As Integer
		Dim iTpFol As Short
		
		Dim sComp As Single
		Dim sSql As String
		
		Dim lRetorno As Short
		
		Dim vTotal As Double
		Dim TotalCred As Double
		Dim lSeq As Short
		
		Dim iCtRegPrg As Integer
		Dim lcodpessoa As Integer
		
		Dim vTotalCh As Double
		Dim TotalCh As Double
		
		Dim sArqErro As String
		Dim handArq As Short
		Dim bFlag As Boolean
		
		Dim lTotalPreponderante As Short
		Dim sMsg As String
		Dim sMsgTexto As String
		Dim sFolha As String
		Dim sDescrFolha As String
		Dim sDescrEmp As String
		Dim bRateioGerado As Boolean
		
		'--- Tratamento de erros
		If oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crEnumValCompErrada Then
			' An invalid competence shows message 535, switches to tab 2 and returns focus to the
			' field, before any data is touched.
			iRet = oErr.CR_Msg(535, vbCritical, "Crítica")
			SSTab1.Tab = 2
			txeCompet.SetFocus()
			Exit Sub
		End If
		
		'--- Verifica se alguma empresa foi assinalada ---
		iNumReg = grCot.Rows - 1
		' A row counts as checked only when its column 3 holds the very picture object of picOk,
		' which is a reference comparison and not a comparison of image content.
		iNumCh = 0
		
		'--- Calcula o numero total de folhas assinaladas no grid ---
		For folha = 1 To iNumReg
			grCot.Row = folha
			grCot.Col = 3
			If grCot.CellPicture Is picOk.Picture Then
				iNumCh = iNumCh + 1
			End If
		Next folha
		
		' With no checked rows, message 267 is shown and nothing is deleted or generated.
		If iNumCh = 0 Then
			iRet = oErr.CR_Msg(267, vbCritical, "Crítica")
			SSTab1.Tab = 2
			Exit Sub
		End If
		
		' The arrays are indexed from 1 to the checked count, so slot 0 is never used.
		' vEmpresaProc restarts empty and grows below.
		ReDim vEmpresaProc(0)
		ReDim vtCodEmpresa(iNumCh)
		ReDim vtCodFolha(iNumCh)
		ReDim vtDtInicVigencia(iNumCh)
		ReDim vtDtFimVigencia(iNumCh)
		ReDim vtTpFol(iNumCh)
		ReDim vtCaracFolha(iNumCh)
		
		iNumCh = 0
		sDescrEmp = ""
		iCtEmpProc = 0
		For i = 1 To iNumReg
			grCot.Row = i
			grCot.Col = 3
			If grCot.CellPicture Is picOk.Picture Then
				iNumCh = iNumCh + 1
				grCot.Col = 0
				vtCodEmpresa(iNumCh) = grCot.Text
				' A company is added to vEmpresaProc only when it differs from the previous
				' checked row's company. Repeats are therefore dropped only when they sit in
				' adjacent rows.
				If vtCodEmpresa(iNumCh) <> sDescrEmp Then
					iCtEmpProc = iCtEmpProc + 1
					ReDim Preserve vEmpresaProc(iCtEmpProc)
					vEmpresaProc(iCtEmpProc) = vtCodEmpresa(iNumCh)
					sDescrEmp = vtCodEmpresa(iNumCh)
				End If
				
				grCot.Col = 1
				' The sheet code is rebuilt from the grid text as the part before the dot plus the
				' last two characters, e.g. "12.34" gives InStr = 3, Left 2 = "12", Right 2 =
				' "34", so the code is "1234".
				folha = InStr(grCot.Text, ".")
				vtCodFolha(iNumCh) = Strings.Left(grCot.Text, folha - 1) & Strings.Right(grCot.Text, 2)
				grCot.Col = 4
				vtDtInicVigencia(iNumCh) = grCot.Text
				grCot.Col = 5
				vtDtFimVigencia(iNumCh) = grCot.Text
				grCot.Col = 6
				iTpFol = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(iNumCh)))
				vtTpFol(iNumCh) = iTpFol
				' Column 6 text and the sheet type from CR_fGetTipoFolha together produce the
				' numeric characteristic used in every later filter on rtpCaracFolha and
				' fihCaracFolha.
				vtCaracFolha(iNumCh) = CR_fCaracFolhaNum(grCot.Text, iTpFol)
				
				' A return of 2 is treated as the sheet not being marked for apportionment in the
				' sheet register. A "No" answer cancels the whole run before any change is made.
				If oModObj.CR_f77GetFolhaProcesso(5, "000", vtCodFolha(iNumCh)) = 2 Then
					grCot.Col = 1
					sFolha = grCot.Text
					grCot.Col = 2
					sDescrFolha = grCot.Text
					sMsgTexto = "A folha " & sFolha & " - " & sDescrFolha & " NÃO está assinalada no Cadastro de Folhas"
					sMsgTexto = sMsgTexto & " como integrando a geração do Rateio! Prossegue assim mesmo?"
					If MsgBox6(sMsgTexto, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Aviso") <> MsgBoxResult.Yes Then
						SSTab1.Tab = 2
						Exit Sub
					End If
				End If
			Else
				grCot.Col = 1
				If grCot.Text = "" Then
				Else
					folha = InStr(grCot.Text, ".")
					sFolha = Strings.Left(grCot.Text, folha - 1) & Strings.Right(grCot.Text, 2)
					' The reverse case applies to an unchecked row: a return of 1 means the
					' register marks the sheet for apportionment even though the user left it out,
					' and the user must confirm leaving it out.
					If oModObj.CR_f77GetFolhaProcesso(5, "000", sFolha) = 1 Then
						grCot.Col = 1
						sFolha = grCot.Text
						grCot.Col = 2
						sDescrFolha = grCot.Text
						sMsgTexto = "A folha " & sFolha & " - " & sDescrFolha & " está assinalada no Cadastro de Folhas"
						sMsgTexto = sMsgTexto & " como integrando a geração do Rateio! Prossegue assim mesmo?"
						If MsgBox6(sMsgTexto, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Aviso") <> MsgBoxResult.Yes Then
							SSTab1.Tab = 2
							Exit Sub
						End If
					End If
				End If
			End If
			' Lets the form repaint and process events during the grid scan.
			DoEvents6()
		Next i
		
		If iNumCh = 0 Then
			iRet = oErr.CR_Msg(267, vbCritical, "Crítica")
			SSTab1.Tab = 2
			Exit Sub
		End If
		
		' The hourglass is set here, and the exits below put back the default pointer.
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
		
		'--- Audit
		oAudit.CR_Registra("Cálc. Apropriação por Projeto")
		
		' With lotação apportionment enabled, fGeraRateioLotac must succeed first, because the
		' item query below then joins RATEIO_LOTAC and reads its values instead of the payroll
		' detail values.
		If CT_RateioProjetoLotac = 1 Then
			bRateioGerado = fGeraRateioLotac()
			If bRateioGerado = False Then
				MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
				Exit Sub
			End If
		End If
		
		' A handle of -1 tells the cleanup code that no log file is open.
		handArq = -1
		handArq = FreeFile6(0)
		' Each station writes its own log, e.g. station 7 formatted with "0000#" gives
		' APJ00007.LOG in the temporary directory.
		sArqErro = HSIS.DiretorioTemp & "APJ" & Format6(HSIS.NroEstacao, "0000#", 0, 0) & ".LOG"
		
		FileOpen6(handArq, sArqErro, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
		
		FilePrintLine6(handArq, "Ocorrências no Cálculo da Apropriação por Projeto")
		FilePrintLine6(handArq, "*----------------------------------------------------------")
		
		bFlag = False

		' Earlier results for every checked sheet and this competence are deleted first, so a
		' rerun replaces rather than duplicates rows. Type 0 uses RATEIO_PROJETO, any other type
		' RATEIO_PROJETO_ATIV. Sheets of type 2 are matched without the start-of-validity date.
		For folha = 1 To UBound6(vtCodFolha, 1)
			If CT_TipoRateioProjeto = 0 Then
				Sql = "DELETE FROM RATEIO_PROJETO"
				Sql = Sql & " WHERE rtpCodEmpresa = '" & Replace(vtCodEmpresa(folha), "'", "''") & "'"
				Sql = Sql & " AND rtpTipoFolhaSecund = '" & Replace(vtCodFolha(folha), "'", "''") & "'"
				If vtTpFol(folha) <> 2 Then
					Sql = Sql & " AND rtpDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(folha), HSIS.BDClasse)
				End If
				Sql = Sql & " AND rtpDataCompet = " & llCompetencia
				Sql = Sql & " AND rtpCaracFolha = " & vtCaracFolha(folha)
			ElseIf CT_TipoRateioProjeto <> 0 Then
				Sql = "DELETE FROM RATEIO_PROJETO_ATIV"
				Sql = Sql & " WHERE rtpCodEmpresa =  '" & Replace(vtCodEmpresa(folha), "'", "''") & "'"
				Sql = Sql & " AND rtpTipoFolhaSecund = '" & Replace(vtCodFolha(folha), "'", "''") & "'"
				If vtTpFol(folha) <> 2 Then
					Sql = Sql & " AND rtpDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(folha), HSIS.BDClasse)
				End If
				Sql = Sql & " AND rtpDataCompet = " & llCompetencia
				Sql = Sql & " AND rtpCaracFolha = " & vtCaracFolha(folha)
			End If
			HSIS.BDConexao.Execute(Sql, , -1)
		Next

		' Sql holds only the FROM/WHERE part, so the same filter feeds both the count query and
		' the data query.
		Sql = "FROM FICHAFINANC_HEADER, FICHAFINANC_DETALHE, RUBRICA"
		If CT_RateioProjetoLotac = 1 Then
			Sql = Sql & ", RATEIO_LOTAC"
		End If
		' Builds an IN list of the companies in vEmpresa, doubling single quotes inside each code.
		For folha = 1 To UBound6(vEmpresa, 1)
			If folha = 1 Then
				Sql = Sql & " WHERE FICHAFINANC_HEADER.fihCodEmpresa In (" & "'" & Replace(vEmpresa(folha), "'", "''") & "'"
			Else 
				Sql = Sql & "," & "'" & Replace(vEmpresa(folha), "'", "''") & "'"
			End If 
		Next folha
		Sql = Sql & ")"
		Sql = Sql & " AND fihCodPessoa = finCodPessoa"
		Sql = Sql & " AND fihDataCompet = finDataCompet"
		Sql = Sql & " AND fihTipoFolha = finTipoFolha"
		Sql = Sql & " AND fihTipoFolhaSecund = finTipoFolhaSecund"
		Sql = Sql & " AND fihDtInicVigencia = finDtInicVigencia"
		Sql = Sql & " AND fihCaracFolha = finCaracFolha"
		Sql = Sql & " AND finCodigoRubrica = rubCodigoRubrica"
		Sql = Sql & " AND fihDataCompet = " & llCompetencia
		If CT_RateioProjetoLotac = 1 Then
			Sql = Sql & " AND fihCodPessoa = rtlCodPessoa"
			Sql = Sql & " AND fihDataCompet = rtlDataCompet"
			Sql = Sql & " AND fihTipoFolha = rtlTipoFolha"
			Sql = Sql & " AND fihTipoFolhaSecund = rtlTipoFolhaSecund"
			Sql = Sql & " AND fihDtInicVigencia = rtlDtInicVigencia"
			Sql = Sql & " AND fihCaracFolha = rtlCaracFolha"
			Sql = Sql & " AND finCodigoRubrica = rtlCodigoRubrica"
			Sql = Sql & " AND fihCodEmpresa = rtlCodEmpresa"
			Sql = Sql & " AND fihNroFilial = rtlNroFilial"
		End If
		' Adds one parenthesised condition per checked sheet, joined by OR inside an outer
		' parenthesis that is closed after the loop. Type 2 sheets are matched only by code and
		' characteristic, the others also by both validity dates.
		For folha = 1 To UBound6(vtCodFolha, 1)
			If folha = 1 Then
				If vtTpFol(folha) <> 2 Then
					Sql = Sql & " AND ((fihTipoFolhaSecund = '" & Replace(vtCodFolha(folha), "'", "''") & "'"
					Sql = Sql & " AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(folha), HSIS.BDClasse)
					Sql = Sql & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(folha), HSIS.BDClasse)
					Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(folha) & ")"
				Else 
					Sql = Sql & " AND ((fihTipoFolhaSecund = '" & Replace(vtCodFolha(folha), "'", "''") & "' AND fihCaracFolha = " & vtCaracFolha(folha) & ")"
				End If 
			Else 
				If vtTpFol(folha) <> 2 Then
					Sql = Sql & " OR (fihTipoFolhaSecund = '" & Replace(vtCodFolha(folha), "'", "''") & "'"
					Sql = Sql & " AND fihDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(folha), HSIS.BDClasse)
					Sql = Sql & " AND fihDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(folha), HSIS.BDClasse)
					Sql = Sql & " AND fihCaracFolha = " & vtCaracFolha(folha) & ")"
				Else 
					Sql = Sql & " OR (fihTipoFolhaSecund = '" & Replace(vtCodFolha(folha), "'", "''") & "' AND fihCaracFolha = " & vtCaracFolha(folha) & ")"
				End If 
			End If 
		Next folha
		If UBound6(vtCodFolha, 1) > 0 Then
			Sql = Sql & ")"
		End If 
		
		' The count decides whether any work exists and sizes the progress steps.
		sSql = "SELECT Count(*)  AS C " & Sql
		dset = HSIS.BDConexao.Execute(sSql, , 0)
		iNumReg = dset.Fields("c").Value
		' With no matching items, message 16 is shown, the log is closed and the routine ends
		' without writing results. The earlier deletes have already been executed by this point.
		If iNumReg = 0 Then
			iRet = oErr.CR_Msg(16, vbCritical, "Crítica")
			If handArq <> -1 Then
				FileClose6(handArq)
			End If
			MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
			Exit Sub
		End If
		
		' Percent of progress per item, e.g. 400 items give 0.25, so the bar reaches 100 after the
		' last one.
		sComp = 100 / iNumReg
		iCtRegPrg = 0
		sSql = "SELECT * " & Sql
		' Ordering by person keeps each person's items together, so the project list is loaded
		' once per person. With lotação apportionment, items are also ordered by lotação within
		' each rubric.
		If CT_RateioProjetoLotac = 1 Then
			sSql = sSql & " ORDER BY finCodPessoa, finCodigoRubrica, rtlCodLotacao ASC"
		Else 
			sSql = sSql & " ORDER BY finCodPessoa, finCodigoRubrica ASC"
		End If 
		dset.Close()
		dset = HSIS.BDConexao.Execute(sSql, , 0)
		
		'--- Inicializa a barra de progresso
		iRet = CR_fSetProgresso("Cálculo da Apropriação Projeto...", 2, "Inicializando... ", "", 0)
		
		lcodpessoa = 0
		
		Do While Not dset.EOF 
			' A change of person reloads the project links and resets the preponderant check.
			' Items of the same person reuse the tb* arrays and the flag from the first item.
			If dset.Fields("fihCodPessoa").Value <> lcodpessoa Then
				lcodpessoa = dset.Fields("fihCodPessoa").Value
				' CT_TipoRateioProjeto chooses the link table: 0 plain projects, 1 projects with
				' activity, any other value projects with activity and lotação.
				If CT_TipoRateioProjeto = 0 Then
					Sql = "SELECT * FROM PROJETO_PESSOA"
				ElseIf CT_TipoRateioProjeto = 1 Then 
					Sql = "SELECT * FROM PROJETO_PESSOA_ATIV"
				Else 
					Sql = "SELECT * FROM PROJETO_PESSOA_ATIV_LOTAC"
				End If 
				Sql = Sql & " WHERE pjpCodPessoa = " & dset.Fields("finCodPessoa").Value
				' A link is valid when it starts at or before the competence and its final
				' competence is 0, which means open-ended, or not earlier than the competence.
				Sql = Sql & " AND pjpCompetInicial <= " & llCompetencia
				Sql = Sql & " AND (pjpCompetFinal = 0 OR pjpCompetFinal >= " & llCompetencia & ")"
				Sql = Sql & " ORDER BY pjpCodProjeto"
				' The previous person's recordset is closed before the variable is reused.
				If Not dsetprg Is Nothing AndAlso dsetprg.State <> ADODB.ObjectStateEnum.adStateClosed Then dsetprg.Close()
				dsetprg = HSIS.BDConexao.Execute(Sql, , 0)
				
				bFlagPreponderante = False
				lTotalPreponderante = 0
				iCtRegPrgVeh = 0
				
				'--- VERIFICA SE O ARQUIVO DE PROJETOS ESTÁ VAZIO
				If dsetprg.EOF Then
					' Under type 0, outside the CST0053 custom ID, a person without links is
					' logged and skipped. Setting the flag makes the person's remaining items skip
					' as well.
					If HSIS.CustomID <> "CST0053" And CT_TipoRateioProjeto = 0 Then
						sMsg = "Colaborador sem projeto nesta competência!"
						sMsg = sMsg & ("(" & CStr(dset.Fields("fihNroMatrExterno").Value) & " - " & dset.Fields("fihNomeExtenso").Value & ")")
						bFlag = True
						FilePrintLine6(handArq, sMsg)
						bFlagPreponderante = True
						GoTo Proxima
					Else
						' Otherwise a single placeholder link with 100 percent participation and
						' preponderant flag 1 is made. Under type 0 the person's lotação code
						' becomes the project code. Under other types a marker string stands in,
						' and the writer calls below test for that marker to fall back to the
						' item's lotação.
						iCtRegPrgVeh = iCtRegPrgVeh + 1
						ReDim Preserve tbCodProj(iCtRegPrgVeh)
						ReDim Preserve tbCodAtiv(iCtRegPrgVeh)
						ReDim Preserve tbCodLotac(iCtRegPrgVeh)
						ReDim Preserve tbParticip(iCtRegPrgVeh)
						ReDim Preserve tbPreponderante(iCtRegPrgVeh)
						If CT_TipoRateioProjeto = 0 Then
							tbCodProj(iCtRegPrgVeh) = dset.Fields("fihCodLotacao").Value
						Else
							tbCodProj(iCtRegPrgVeh) = "XXXXXXXXXXXXXXXXX"
							tbCodAtiv(iCtRegPrgVeh) = "XXXXXXXXXXXXXXXXX"
							If CT_TipoRateioProjeto = 2 Then
								tbCodLotac(iCtRegPrgVeh) = "XXXXXXXXXXXXXXXXX"
							End If
						End If
						tbParticip(iCtRegPrgVeh) = 100
						tbPreponderante(iCtRegPrgVeh) = 1
						lTotalPreponderante = lTotalPreponderante + tbPreponderante(iCtRegPrgVeh)
						If CT_TipoRateioProjeto = 0 Then
							sMsg = "Colaborador sem projeto nesta competência. Assumido código da Lotação!"
							sMsg = sMsg & ("(" & CStr(dset.Fields("fihNroMatrExterno").Value) & " - " & dset.Fields("fihNomeExtenso").Value & ")")
							bFlag = True
							FilePrintLine6(handArq, sMsg)
						End If
					End If
				End If
				Do While Not dsetprg.EOF 
					iCtRegPrgVeh = iCtRegPrgVeh + 1
					ReDim Preserve tbCodProj(iCtRegPrgVeh)
					ReDim Preserve tbCodAtiv(iCtRegPrgVeh)
					ReDim Preserve tbCodLotac(iCtRegPrgVeh)
					ReDim Preserve tbParticip(iCtRegPrgVeh)
					ReDim Preserve tbPreponderante(iCtRegPrgVeh)
					tbCodProj(iCtRegPrgVeh) = dsetprg.Fields("pjpCodProjeto").Value
					If CT_TipoRateioProjeto <> 0 Then
						tbCodAtiv(iCtRegPrgVeh) = dsetprg.Fields("pjpCodAtividade").Value
					End If
					If CT_TipoRateioProjeto = 2 Then
						tbCodLotac(iCtRegPrgVeh) = dsetprg.Fields("pjpCodLotacao").Value
					End If
					' Each link's participation percentage and preponderant flag are stored. A
					' null flag counts as 0, so only links explicitly flagged add to the total.
					tbParticip(iCtRegPrgVeh) = oLib.CR_fFormataValor(dsetprg.Fields("pjpParticipacao").Value)
					If IsDBNull(dsetprg.Fields("pjpPreponderante").Value) Then
						tbPreponderante(iCtRegPrgVeh) = 0
					Else
						tbPreponderante(iCtRegPrgVeh) = dsetprg.Fields("pjpPreponderante").Value
					End If
					lTotalPreponderante = lTotalPreponderante + tbPreponderante(iCtRegPrgVeh)
					dsetprg.MoveNext()
					DoEvents6()
				Loop 
				
				'--- VERIFICAR SE EXISTE MAIS DE UMA VEICULAÇÃO PREPONDERANTE
				If lTotalPreponderante = 0 Then
					sMsg = "Colaborador sem projeto preponderante nesta competência!"
					sMsg = sMsg & ("(" & CStr(dset.Fields("fihNroMatrExterno").Value) & " - " & dset.Fields("fihNomeExtenso").Value & ")")
					bFlag = True
					FilePrintLine6(handArq, sMsg)
					bFlagPreponderante = True
				ElseIf lTotalPreponderante > 1 Then
					sMsg = "Colaborador com mais de um projeto preponderante nesta competência!"
					sMsg = sMsg & ("(" & CStr(dset.Fields("fihNroMatrExterno").Value) & " - " & dset.Fields("fihNomeExtenso").Value & ")")
					bFlag = True
					FilePrintLine6(handArq, sMsg)
					bFlagPreponderante = True
				End If
			End If
			' The empty Then branch skips the item when the person was rejected above.
			If bFlagPreponderante Then
			Else
				' Running totals restart for every item, so the remainder logic applies per rubric
				' item.
				lSeq = 0
				TotalCred = 0
				TotalCh = 0
				For lSeq = 1 To iCtRegPrgVeh
					' An item whose rubric does not take part in apportionment goes wholly to the
					' first link flagged 1, and Exit For stops after that one write.
					' Non-preponderant links write nothing for such an item.
					If tbPreponderante(lSeq) = 1 And dset.Fields("rubParticipaRateio").Value = 0 Then
						If CT_RateioProjetoLotac = 1 Then
							vTotalCh = oLib.CR_fFormataValor(dset.Fields("rtlValorReferencia").Value)
							vTotal = oLib.CR_fFormataValor(dset.Fields("rtlValorMonetario").Value)
						Else
							vTotalCh = oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value)
							vTotal = oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value)
						End If
						If CT_TipoRateioProjeto = 0 Then
							' Type 0 writes a project-only row. The other types also pass the
							' activity and a lotação, which comes from the link when the link has
							' one and from the current item otherwise.
							lRetorno = fGravaRateioPrjPadrao(tbCodProj(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal)
						ElseIf CT_TipoRateioProjeto = 1 Then 
							If CT_RateioProjetoLotac = 1 Then
								lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, dset.Fields("rtlCodLotacao").Value)
							Else
								lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, dset.Fields("fihCodLotacao").Value)
							End If
						Else
							If CT_RateioProjetoLotac = 1 Then
								If tbCodLotac(lSeq) = "XXXXXXXXXXXXXXXXX" Then
									lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, dset.Fields("rtlCodLotacao").Value)
								Else
									lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, tbCodLotac(lSeq))
								End If
							Else
								If tbCodLotac(lSeq) = "XXXXXXXXXXXXXXXXX" Then
									lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, dset.Fields("fihCodLotacao").Value)
								Else
									lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, tbCodLotac(lSeq))
								End If
							End If
						End If
						' A writer result of -1 jumps to Saida, which skips the success message
						' but still resets progress, closes the log and shows any logged problems.
						If lRetorno = -1 Then
							GoTo Saida
						End If
						Exit For
					Else
						' For an apportioned rubric, every link except the last gets value times
						' participation/100, truncated to two decimals and summed. The last link
						' gets the item value minus that sum, ignoring its own percentage. E.g.
						' 1000.00 over 33.33/33.33/33.34 gives 333.30, 333.30, then 1000.00 −
						' 666.60 = 333.40.
						If dset.Fields("rubParticipaRateio").Value <> 0 Then
							If lSeq = iCtRegPrgVeh Then
								If CT_RateioProjetoLotac = 1 Then
									vTotal = Format6(CDbl(oLib.CR_fFormataValor(dset.Fields("rtlValorMonetario").Value)) - TotalCred, "#,##0.00", 0, 0)
									vTotalCh = Format6(CDbl(oLib.CR_fFormataValor(dset.Fields("rtlValorReferencia").Value)) - TotalCh, "#,##0.00", 0, 0)
								Else
									vTotal = Format6(CDbl(oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value)) - TotalCred, "#,##0.00", 0, 0)
									vTotalCh = Format6(CDbl(oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value)) - TotalCh, "#,##0.00", 0, 0)
								End If
							Else
								If CT_RateioProjetoLotac = 1 Then
									vTotal = Format6(CDbl(oLib.CR_fFormataValor(dset.Fields("rtlValorMonetario").Value)) * (tbParticip(lSeq) / 100), "#,##0.00", 0, 0)
								Else
									vTotal = Format6(CDbl(oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value)) * (tbParticip(lSeq) / 100), "#,##0.00", 0, 0)
								End If
								vTotal = oLib.CR_fTrunca(vTotal, 2)
								TotalCred = TotalCred + vTotal
								If CT_RateioProjetoLotac = 1 Then
									' The reference quantity is split the same way as the monetary
									' value, with its own running total TotalCh.
									vTotalCh = Format6(CDbl(oLib.CR_fFormataValor(dset.Fields("rtlValorReferencia").Value)) * (tbParticip(lSeq) / 100), "#,##0.00", 0, 0)
								Else
									vTotalCh = Format6(CDbl(oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value)) * (tbParticip(lSeq) / 100), "#,##0.00", 0, 0)
								End If
								vTotalCh = oLib.CR_fTrunca(vTotalCh, 2)
								TotalCh = TotalCh + vTotalCh
							End If
							If CT_TipoRateioProjeto = 0 Then
								lRetorno = fGravaRateioPrjPadrao(tbCodProj(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal)
							ElseIf CT_TipoRateioProjeto = 1 Then 
								If CT_RateioProjetoLotac = 1 Then
									lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, dset.Fields("rtlCodLotacao").Value)
								Else
									lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, dset.Fields("fihCodLotacao").Value)
								End If
							Else
								If CT_RateioProjetoLotac = 1 Then
									If tbCodLotac(lSeq) = "XXXXXXXXXXXXXXXXX" Then
										lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, dset.Fields("rtlCodLotacao").Value)
									Else
										lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, tbCodLotac(lSeq))
									End If
								Else
									If tbCodLotac(lSeq) = "XXXXXXXXXXXXXXXXX" Then
										lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, dset.Fields("fihCodLotacao").Value)
									Else
										lRetorno = fGravaRateioPrjAtividade(tbCodProj(lSeq), tbCodAtiv(lSeq), dset.Fields("finCodigoRubrica").Value, vTotalCh, vTotal, tbCodLotac(lSeq))
									End If
								End If
							End If
							If lRetorno = -1 Then
								GoTo Saida
							End If
						End If
					End If
				Next lSeq
			End If
' Target of the skip for people without projects. Every item still advances the progress bar.
Proxima: 
			iCtRegPrg = iCtRegPrg + 1
			iRet = CR_fSetProgresso("Cálculo da Apropriação Projeto...", 1, "Processando...", "", iCtRegPrg * sComp)
			dset.MoveNext()
			DoEvents6()
		Loop 

		' The success message is reached only when every item has been processed without a -1 from
		' a writer.
		MsgBox6("Rotina concluída com sucesso!", MsgBoxStyle.Information, Me.Caption)
		
' Common cleanup for normal completion, writer failure and handled errors.
Saida: 
		CR_sResetProgresso()
		If handArq <> -1 Then
			FileClose6(handArq)
		End If
		' When any occurrence was logged, the summary type and title are set in shared variables
		' before f77Resumo opens modally.
		If bFlag Then
			CT_iTipoResumo = 1
			CT_sTitResumo = "Ocorrências no Cálculo da Apropriação por Projeto"
			My.Forms.f77Resumo.Show(1, Nothing)
		End If
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		
		Exit Sub
Erro: 
		' CR_TrataErros decides the outcome: 4 retries the failing statement, 5 continues after
		' it, and any other result goes to the Saida cleanup.
		iRet = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Cálculo Apropriação Projetos")
		
		Select Case iRet
			Case 4
				Resume
			Case 5
				Resume Next
		End Select
		Resume Saida
		Resume
	End Sub
End Class
