' Builds a payroll apportionment summary, grouped by company, branch, or lotação/GPS, and hands it
' to a report. sImprime checks the form inputs and works out a currency factor. It clears earlier
' rows for this station under the FOLRAT code, then reads FICHAFINANC_HEADER joined to
' RATEIO_LOTAC in the order the chosen break level needs. Through oFolRes it saves one block of
' detail rows per collaborator, followed by total rows for each lotação, branch and the company,
' and the report then selects those rows. Form_Load reads the apportionment method, which decides
' the captions, the picklist source and the report file. The picklist and the quotation dialog
' fill the text boxes that sImprime reads.
Imports VBLibrary

Friend Class f77RateioPagResumoNvImp
	Inherits VBLibrary.VB6Form
	'Data Source do Header
	Private dsethd As ADODB.Recordset
	'Data Source do Detalhe
	Private dsetdt As ADODB.Recordset
	
	Private nroPrm As Short
	
	'Objetos de negocio que representam uma de linha de detalhe do relatorio
	Private oFolRes As New o76FolhaResumo
	
	'Ultimos Dados Acessados de Header
	Private iNroFilialAtu As Short
	''' <summary>
	''' Break keys of the row being read; they stay 0 and empty when the summary level does not use
	''' them, so those levels can never cause a break.
	''' </summary>
	Private sCodLotacaoAtu As String = ""
	
	'Variaveis para armazenar informações para Quebras de Página
	Private iNroFilialAnt As Short
	''' <summary>
	''' Keys of the collaborator whose rubrics are being gathered; each row's current keys are
	''' compared with these to choose which break to run.
	''' </summary>
	Private sCodLotacaoAnt As String = ""
	Private lCodPessoaAnt As Integer
	
	'Variáveis para armazenar totais acumulados de Proventos/Descontos/Axb
	Private vtProv() As TD_Proventos
	Private vtDesc() As TD_Proventos
	Private vtAxBs() As TD_Proventos
	
	'Variáveis para armazenar os totais das tres seções acumulados da Lotação
	Private vtLot(5000) As TD_Proventos
	Private vtFil(5000) As TD_Proventos
	Private vtEmp(5000) As TD_Proventos
	
	'TOTAIS POR COLABORADORES
	Private ttColLot As Integer
	Private ttColFil As Integer
	Private ttColEmp As Integer
	
	'Contador de Sequência para Paginação Correta
	Private NroSeql As Integer
	
	Private Report1 As New CRRelMgr80.CRGerenciadorRelatorios
	
	''' <summary>
	''' 1 when option 8 of module 6 is "1" (lotação), otherwise 2 (GPS); set only in Form_Load.
	''' </summary>
	Private iMetodoRateio As Short

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		InitializeComponents()
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub InitializeComponents()
		Me.ObjectIsInitializing = True
		InitializeComponent()
		cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_000, cmdPLst_003, cmdPLst_002})
		opOrdEm = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opOrdEm_001, opOrdEm_000})
		optOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {optOpc_002, optOpc_001, optOpc_000})
		opRes = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opRes_002, opRes_001, opRes_000})
		Me.ObjectIsInitializing = False
	End Sub

	''' <summary>
	''' Passes the chosen indicator to the modal quotation form through CTLib shared fields and
	''' copies back the date, value, multiplier and divisor that sImprime uses to build the factor.
	''' </summary>
	Private Sub cmdCotacao_Click() Handles cmdCotacao.Click
		CTLib.F_ratCodIndic = txCodIndic.Text
		CTLib.F_ratNomeIndic = txNomeIndic.Text
		MousePointer = VBRUN.MousePointerConstants.vbHourglass
		f77Cotacao.Show(1, Nothing)
		VB6Methods.DoEvents6()
		' An empty returned date clears all four boxes, so printing with an indicator selected
		' will then fail check 273 until a quotation is picked.
		If CTLib.F_DataCotacao <> "" Then
			txeDataCotac.Text = VB6Methods.Format6(CTLib.F_DataCotacao, "dd/mm/yyyy", 0, 0)
			txValorCotac.Text = VB6Methods.Format6(CTLib.F_ValorCotacao, "#,###,##0.00", 0, 0)
			txMultiplCotac.Text = VB6Methods.Format6(CTLib.F_MultCotacao, "#,###,##0.00", 0, 0)
			txDivisCotac.Text = VB6Methods.Format6(CTLib.F_DivCotacao, "#,###,##0.00", 0, 0)
		Else
			txeDataCotac.Text = ""
			txValorCotac.Text = ""
			txMultiplCotac.Text = ""
			txDivisCotac.Text = ""
		End If
		MousePointer = VBRUN.MousePointerConstants.vbDefault
	End Sub
	
	''' <summary>
	''' Main routine. It emulates GoSub with a stack: each call site pushes a return code and jumps
	''' to a label (Detalhe, Resumo, TotalLotacao, TotalFilial, TotalEmpresa, NovoColaborador).
	''' RetornaGosub pops the code and jumps to the matching RetornoNN label.
	''' </summary>
	Private Sub sImprime()
		'* cleanup 02/09/2008
		
		Dim atCol As Short
		Dim ttCol As Short
		Dim xttCol As Short
		' Starts at 0, so only the very first row reaches Detalhe through the "same keys" path;
		' later rows that repeat the current keys are skipped, because Detalhe already read all of
		' that person's rubrics for the lotação, and breaks call Detalhe directly.
		Dim jaProcessado As Short
		' Codes 4, 8 and 13 return straight to ProximoRegistro because Detalhe is the last step of
		' each break sequence; popping an empty stack raises error 3, which ends in TrataErro.
		Dim pilhaGotos As New Stack(Of Integer)
		
		On Error GoTo TrataErro
		
		Dim fator As Double
		Dim sFormula As String = ""
		Dim sSelect As String = ""
		Dim sFrom As String = ""
		Dim dFator As Object = Nothing
		Dim cnt As Integer
		Dim K As Short
		Dim I As Integer
		
		' Only an end lotação is rejected with message 24; only a start lotação becomes a
		' single-value range by copying it into the end.
		If txNomeLotacao.Text = "" And txNomeLotacaoF.Text <> "" Then
			oErr.CR_Msg(24, vbInformation, "Crítica")
			cmdPLst(0).SetFocus()
			Exit Sub
		ElseIf txNomeLotacao.Text <> "" And txNomeLotacaoF.Text = "" Then 
			txNomeLotacaoF.Text = txNomeLotacao.Text
		End If
		
		fator = 1
		' With no indicator the factor stays 1; otherwise it is value × multiplier ÷ divisor, e.g.
		' 3.50 × 2 ÷ 1 = 7.00, and every monetary value written below is multiplied by it.
		If Trim(txCodIndic.Text) <> "" Then
			If Not VB6Methods.IsDate6(txeDataCotac.Text) Or Trim(txValorCotac.Text) = "" Or Trim(txMultiplCotac.Text) = "" Or Trim(txDivisCotac.Text) = "" Then
				oErr.CR_Msg(273, vbInformation, "Crítica")
				cmdCotacao.SetFocus()
				Exit Sub
			Else
				fator = CDbl(txValorCotac.Text) * CDbl(txMultiplCotac.Text) / _
					CDbl(txDivisCotac.Text)
			End If
		End If
		
		MousePointer = VBRUN.MousePointerConstants.vbHourglass
		
		' Deletes rows left by a previous run for this station and code so a rerun does not
		' duplicate them; this uses the connection set in Form_Load.
		oFolRes.NroEstacao = HSIS.NroEstacao
		oFolRes.CodRelatorio = "FOLRAT"
		oFolRes.Exclui()
		
		With oProgresso
			.CR_iAtivaGlobal = False
			.CR_iPermiteInterromper = False
			.CR_iTituloJanela = "Folha de Pagamento/Resumo"
			.CR_iTituloProcesso = "Processando..."
		End With
		
		' One FROM/WHERE text serves both the count query and the main query, so both see exactly
		' the same rows.
		sFrom = " FROM"
		
		'cleanup 02/09/2008 - adicionada condicao CaracFolha
		sFrom = sFrom & " FICHAFINANC_HEADER, RATEIO_LOTAC"
		sFrom = sFrom & " WHERE fihCodEmpresa = '" & HSIS.CodEmpresa & "'"
		sFrom = sFrom & " AND fihDataCompet = " & RT_lCompetencia
		sFrom = sFrom & " AND fihTipoFolhaSecund = '" & RT_sTpFolha & "'"
		sFrom = sFrom & " AND fihDtInicVigencia >= " & oLib.CR_FormatData(RT_dDtIniVig, HSIS.BDClasse)
		sFrom = sFrom & " AND fihCaracFolha = " & RT_iFolhaComplem
		sFrom = sFrom & " AND fihCodPessoa = rtlCodPessoa"
		sFrom = sFrom & " AND fihDataCompet =  rtlDataCompet"
		sFrom = sFrom & " AND fihTipoFolha = rtlTipoFolha"
		sFrom = sFrom & " AND fihTipoFolhaSecund = rtlTipoFolhaSecund"
		sFrom = sFrom & " AND fihDtInicVigencia = rtlDtInicVigencia"
		sFrom = sFrom & " AND fihCaracFolha = rtlCaracFolha"
		
		' optOpc(1) limits by branch, optOpc(2) by branch and lotação range, optOpc(0) adds no
		' limit; equal combo texts give an equality test instead of a range.
		If optOpc(1).Value Then
			If cbFilial.Text = cbFilialF.Text Then
				sFrom = sFrom & " AND rtlNroFilial = " & cbFilial.GetItemData(cbFilial.ListIndex)
			Else
				sFrom = sFrom & " AND rtlNroFilial >= " & cbFilial.GetItemData(cbFilial.ListIndex)
				sFrom = sFrom & " AND rtlNroFilial <= " & cbFilialF.GetItemData(cbFilialF.ListIndex)
			End If
		ElseIf optOpc(2).Value Then 
			If cbFilial.Text = cbFilialF.Text Then
				sFrom = sFrom & " AND rtlNroFilial = " & cbFilial.GetItemData(cbFilial.ListIndex)
			Else
				sFrom = sFrom & " AND rtlNroFilial >= " & cbFilial.GetItemData(cbFilial.ListIndex)
				sFrom = sFrom & " AND rtlNroFilial <= " & cbFilialF.GetItemData(cbFilialF.ListIndex)
			End If
			
			sFrom = sFrom & " AND rtlCodLotacao >= '" & Replace(txNomeLotacao.Text, "'", "''") & "'"
			sFrom = sFrom & " AND rtlCodLotacao <= '" & Replace(txNomeLotacaoF.Text, "'", "''") & "'"
		End If
		
		' When RT_iTipoFlCalc is 2 no upper bound is placed on the end of vigência.
		If RT_iTipoFlCalc <> 2 Then
			sFrom = sFrom & " AND fihDtFimVigencia <= " & oLib.CR_FormatData(RT_dDtFimVig, HSIS.BDClasse)
		End If
		
		'* Acessa a Primeira tabela que é a FICHAFINANC_HEADER para contar o numero de Colaboradores
		sSelect = "SELECT  fihCodPessoa "
		sSelect = sSelect & sFrom
		dsethd = HSIS.BDConexao.Execute(sSelect, , 0)
		
		' Rows are counted only to scale progress: with 250 rows dFator is 0.4, so cnt × dFator
		' reaches 100 at the last row. No rows shows message 289 and leaves through Fim.
		I = 0
		While Not dsethd.EOF
			I = I + 1
			dsethd.MoveNext()
		End While
		If I = 0 Then
			oErr.CR_Msg(289, vbCritical, "Crítica")
			oProgresso.CR_Termina()
			GoTo Fim
		End If
		
		dFator = 100 / I
		
		'* Esta é a SELECT principal
		sSelect = "SELECT * "
		sSelect = sSelect & sFrom
		
		'* cleanup 02/09/2008 -- adicionado order by
		If opRes(0).Value Then
			sSelect = sSelect & " ORDER BY rtlCodPessoa ASC"
		ElseIf opRes(1).Value Then 
			sSelect = sSelect & " ORDER BY rtlNroFilial,  rtlCodPessoa ASC"
		ElseIf opRes(2).Value Then 
			sSelect = sSelect & " ORDER BY rtlNroFilial, rtlCodLotacao, rtlCodPessoa ASC"
		End If
		
		dsethd.Close()
		dsethd = HSIS.BDConexao.Execute(sSelect, , 0)
		
		cnt = 0
		'
		'* Inicializa as variáveis de controle de Acumuladores e o contador de Sequencia
		ttColLot = 0
		ttColFil = 0
		ttColEmp = 0
		NroSeql = 0
		
		'* Inicializa as variáveis de controle de Quebras com a primeira Filial e Lotação
		iNroFilialAnt = 0
		sCodLotacaoAnt = ""
		If opRes(1).Value Then
			iNroFilialAnt = dsethd.Fields("rtlNroFilial").Value
			sCodLotacaoAnt = ""
		ElseIf opRes(2).Value Then
			iNroFilialAnt = dsethd.Fields("rtlNroFilial").Value
			sCodLotacaoAnt = dsethd.Fields("rtlCodLotacao").Value
		End If
		lCodPessoaAnt = dsethd.Fields("rtlCodPessoa").Value
		
		' Header of the first collaborator. TipoQuebraRelatorio follows the summary level; with no
		' lotação level CodLotacao gets a fixed placeholder. Under method 2 the matrícula is the
		' numeric value of the lotação code, e.g. "0123" gives 123.
		With oFolRes
			.NroEstacao = HSIS.NroEstacao
			.CodRelatorio = "FOLRAT"
			.CodEmpresa = HSIS.CodEmpresa
			If opRes(0).Value Then
				.TipoQuebraRelatorio = 1
				.TipoQuebraLotacao = 0
			ElseIf opRes(1).Value Then
				.TipoQuebraRelatorio = 2
				.TipoQuebraLotacao = 0
			Else
				.TipoQuebraRelatorio = 3
				.TipoQuebraLotacao = 1
			End If
			.NroFilial = iNroFilialAnt
			If sCodLotacaoAnt = "" Then
				.CodLotacao = "XXXXXXXXXXXXXXXXX"
				.Matricula = dsethd.Fields("fihNroMatrExterno").Value
			Else
				.CodLotacao = sCodLotacaoAnt
				If (iMetodoRateio = 2) Then
					.Matricula = Val(sCodLotacaoAnt)
				Else
					.Matricula = dsethd.Fields("fihNroMatrExterno").Value
				End If
			End If
			.CodPessoa = lCodPessoaAnt
			.NomeColaborador = dsethd.Fields("fihNomeExtenso").Value
			.DepSalFamilia = dsethd.Fields("fihDepSalFamilia").Value
			.DepIRRF = dsethd.Fields("fihDepIRRF").Value
			.CodCargo = dsethd.Fields("fihCodCargo").Value
			.Salario = oLib.CR_fFormataValor(dsethd.Fields("fihSalario").Value)
		End With
		' NroSeql restarts for each row, so the rows written during one iteration (a flushed
		' collaborator plus any totals) are numbered from 1.
		While Not dsethd.EOF
			'
			'* Reinicializa o contador de sequência
			NroSeql = 0
			
			iNroFilialAtu = 0
			sCodLotacaoAtu = ""
			If opRes(1).Value Then
				iNroFilialAtu = dsethd.Fields("rtlNroFilial").Value
				sCodLotacaoAtu = ""
			ElseIf opRes(2).Value Then
				iNroFilialAtu = dsethd.Fields("rtlNroFilial").Value
				sCodLotacaoAtu = dsethd.Fields("rtlCodLotacao").Value
			End If
			
			'* Verifica Quebras de página
			If iNroFilialAnt = iNroFilialAtu Then
				If sCodLotacaoAnt = sCodLotacaoAtu Then
					If lCodPessoaAnt = dsethd.Fields("fihCodPessoa").Value Then
						If jaProcessado = 0 Then
							pilhaGotos.Push(1)
							GoTo Detalhe
						Else
							GoTo ProximoRegistro
						End If
					Else
						GoTo QuebraColaborador
					End If
				Else
					GoTo QuebraLotacao
				End If
			Else
				GoTo QuebraFilial
			End If
			
Retorno01: 
			jaProcessado = 1
			GoTo ProximoRegistro
			
' Order matters: Resumo writes the previous person's lists while oFolRes still holds that person's
' header, then NovoColaborador loads the new header and Detalhe reads the new rubrics.
QuebraColaborador: 
			pilhaGotos.Push(2)
			GoTo Resumo
Retorno02: 
			pilhaGotos.Push(3)
			GoTo NovoColaborador
Retorno03: 
			pilhaGotos.Push(4)
			GoTo Detalhe
			
' Same as a collaborator break, with the lotação total written between them; total rows keep the
' header of the collaborator just flushed, so they carry the old lotação.
QuebraLotacao: 
			'* Verifica Header da Quebra de Lotação
			pilhaGotos.Push(5)
			GoTo Resumo
Retorno05: 
			If opRes(2).Value Then
				pilhaGotos.Push(6)
				GoTo TotalLotacao
			End If
Retorno06: 
			pilhaGotos.Push(7)
			GoTo NovoColaborador
Retorno07: 
			pilhaGotos.Push(8)
			GoTo Detalhe
			
' Inner totals are written before outer ones: lotação (level 3 only), then branch (levels 2 and
' 3).
QuebraFilial: 
			'* Verifica Header da Quebra de Filial
			pilhaGotos.Push(9)
			GoTo Resumo
Retorno09: 
			If opRes(2).Value Then
				pilhaGotos.Push(10)
				GoTo TotalLotacao
			End If
Retorno10: 
			If opRes(1).Value Or opRes(2).Value Then
				pilhaGotos.Push(11)
				GoTo TotalFilial
			End If
Retorno11: 
			pilhaGotos.Push(12)
			GoTo NovoColaborador
Retorno12: 
			pilhaGotos.Push(13)
			GoTo Detalhe
			
ProximoRegistro: 
			'* Incrementa o número do progresso
			cnt = cnt + 1
			oProgresso.CR_SetProgresso("Folha de Pagamento/Resumo - Rateio", cnt * dFator)
			
			dsethd.MoveNext()
		End While
		
		'* Fim da estrutura principal de navegação por Folha
		pilhaGotos.Push(14)
		GoTo Resumo
Retorno14: 
		If opRes(1).Value Then
			pilhaGotos.Push(15)
			GoTo TotalFilial
		ElseIf opRes(2).Value Then
			pilhaGotos.Push(16)
			GoTo TotalLotacao
		Else
			GoTo Retorno15
		End If
Retorno16: 
		pilhaGotos.Push(17)
		GoTo TotalFilial
Retorno15: 
		pilhaGotos.Push(18)
		GoTo TotalEmpresa
		
' The selection formula limits the report to rows written by this station for this company under
' FOLRAT. The report file depends on the apportionment method.
Retorno18: 
		'* Prepara o Report para Impressão
		CR77LibRelats.CR_s77SetRPreviewDim(Report1, Me.Caption)
		Report1.LogOnServer((CR77Lib.CR_oRegConexao.FonteDados), (CR77Lib.CR_oRegConexao.UserID), (CR77Lib.CR_oRegConexao.UserPWD))
		sFormula = "{FOLHA_RESUMO.NroEstacao} = " & HSIS.NroEstacao
		sFormula = sFormula & " AND {FOLHA_RESUMO.CodEmpresa} = '" & HSIS.CodEmpresa & "'"
		sFormula = sFormula & " AND {FOLHA_RESUMO.CodRelatorio} = 'FOLRAT'"
		Report1.SelectionFormula = sFormula
		
		Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
		Report1.SetFormula("DtCompetAux= '" & RT_lCompetencia & "'", 1)
		Report1.SetFormula(("DtInicVig= '" & RT_dDtIniVig) & "'", 2)
		Report1.SetFormula(("DtFimVig= '" & RT_dDtFimVig) & "'", 3)
		Report1.SetFormula("TipoFolha= '" & RT_sTpFolha & "'", 4)
		Report1.SetFormula("DenomRotina= '" & RT_sNomeFolha & "'", 5)
		If RT_iFolhaComplem = 0 Then
			Report1.SetFormula("CaracFolha= 'Normal'", 6)
		Else
			Report1.SetFormula("CaracFolha= 'Complementar'", 6)
		End If
		
		If opOrdEm(0).Value Then
			Report1.SetFormula("TpClassif= 1", 7)
		Else
			Report1.SetFormula("TpClassif= 2", 7)
		End If
		
		If opRes(0).Value Then
			Report1.SetFormula("TpRel= 1", 9)
		ElseIf opRes(1).Value Then
			Report1.SetFormula("TpRel= 2", 9)
		Else
			Report1.SetFormula("TpRel= 3", 9)
		End If
		
		If (iMetodoRateio = 1) Then
			Report1.ReportFileName = CR_f76MontaNomeExterno("rrfrlt", False, 0)
		Else
			Report1.ReportFileName = CR_f76MontaNomeExterno("rrfrgp", False, 0)
		End If
		If Not Report1.Action(1) Then
			oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0) 'Aborto
		End If
		
' Shared exit for success, the empty result and the error handler.
Fim: 
		If Not dsethd Is Nothing AndAlso dsethd.State <> ADODB.ObjectStateEnum.adStateClosed Then dsethd.Close()
		oProgresso.CR_Termina()
		MousePointer = VBRUN.MousePointerConstants.vbDefault
		
		Exit Sub
		
' Any error, including error 3 from an empty return stack, is shown and then leads to cleanup at
' Fim.
TrataErro: 
		oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Impressão", 0) 'Aborto
		
		'* Termino
		Resume Fim
		Resume
		
		'* Retorno do GOSUB que trata Detalhe
Detalhe: 
		
		'*** PROVENTOS / DESCONTOS / AxBs ***
		'* Os totais de Proventos, Descontos e AxB podem estar por Filial ou Lotação,
		'* de acordo com a opção de Resumo. Para tanto é utilizada CodLotacao e NroFilial,
		'* que são SZEROs para o resumo por Empresa, alterados antes da chamada da sub-rotina
		'* gsGravaColab
		
		sSelect = "SELECT  RATEIO_LOTAC.*, RUBRICA.rubTipo, RUBRICA.rubIndImpressao"
		sSelect = sSelect & " FROM RATEIO_LOTAC, RUBRICA "
		sSelect = sSelect & (" WHERE rtlCodPessoa = " & dsethd.Fields("rtlCodPessoa").Value)
		sSelect = sSelect & (" AND rtlDataCompet = " & dsethd.Fields("fihDataCompet").Value)
		sSelect = sSelect & (" AND rtlTipoFolha = '" & dsethd.Fields("fihTipoFolha").Value & "'")
		sSelect = sSelect & (" AND rtlTipoFolhaSecund = '" & dsethd.Fields("fihTipoFolhaSecund").Value & "'")
		sSelect = sSelect & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dsethd.Fields("fihDtInicVigencia").Value, HSIS.BDClasse)
		sSelect = sSelect & (" AND rtlCaracFolha = " & dsethd.Fields("fihCaracFolha").Value)
		
		sSelect = sSelect & (" AND rtlCodLotacao = '" & dsethd.Fields("rtlCodLotacao").Value & "'")
		sSelect = sSelect & " AND rtlCodigoRubrica = rubCodigoRubrica"
		sSelect = sSelect & " ORDER BY rtlCodigoRubrica"
		dsetdt = HSIS.BDConexao.Execute(sSelect, , 0)
		
		' Counters are reset here, so Resumo reads only entries from this call even if the arrays
		' still hold older slots.
		atCol = 0
		ttCol = 0
		xttCol = 0
		While Not dsetdt.EOF
			Select Case dsetdt.Fields("rubIndImpressao").Value
				
				Case 2, 3, 6, 7
					'* Filtra Proventos
					If dsetdt.Fields("rubTipo").Value = "P" Then
						'* Proventos
						atCol = atCol + 1
						ReDim Preserve vtProv(atCol)
						vtProv(atCol).Rub = dsetdt.Fields("rtlCodigoRubrica").Value
						vtProv(atCol).Refer = oLib.CR_fFormataValor(dsetdt.Fields("rtlValorReferencia").Value)
						vtProv(atCol).Valor = VB6Methods.Format6(oLib.CR_fFormataValor(dsetdt.Fields("rtlValorMonetario").Value) * fator, "#,##0.00", 0, 0)
					ElseIf dsetdt.Fields("rubTipo").Value = "D" Then 
						'* Descontos
						ttCol = ttCol + 1
						ReDim Preserve vtDesc(ttCol)
						vtDesc(ttCol).Rub = dsetdt.Fields("rtlCodigoRubrica").Value
						vtDesc(ttCol).Refer = oLib.CR_fFormataValor(dsetdt.Fields("rtlValorReferencia").Value)
						vtDesc(ttCol).Valor = VB6Methods.Format6(oLib.CR_fFormataValor(dsetdt.Fields("rtlValorMonetario").Value) * fator, "#,##0.00", 0, 0)
					ElseIf dsetdt.Fields("rubTipo").Value = "A" Or dsetdt.Fields("rubTipo").Value = "B" Then 
						'* Axb Públicos
						xttCol = xttCol + 1
						ReDim Preserve vtAxBs(xttCol)
						vtAxBs(xttCol).Rub = dsetdt.Fields("rtlCodigoRubrica").Value
						vtAxBs(xttCol).Refer = oLib.CR_fFormataValor(dsetdt.Fields("rtlValorReferencia").Value)
						vtAxBs(xttCol).Valor = VB6Methods.Format6(oLib.CR_fFormataValor(dsetdt.Fields("rtlValorMonetario").Value) * fator, "#,##0.00", 0, 0)
					End If
			End Select
			' The totals below are keyed by rubric code and keep summing until their total routine
			' prints and clears them; branch and lotação slots are only filled when that level is
			' chosen.
			Select Case dsetdt.Fields("rubIndImpressao").Value
				
				Case 4, 5, 6, 7
					
					'*** TOTAL DE EMPRESA ***
					vtEmp(dsetdt.Fields("rtlCodigoRubrica").Value).Rub = dsetdt.Fields("rtlCodigoRubrica").Value
					vtEmp(dsetdt.Fields("rtlCodigoRubrica").Value).Refer += oLib.CR_fFormataValor(dsetdt.Fields("rtlValorReferencia").Value)
					vtEmp(dsetdt.Fields("rtlCodigoRubrica").Value).Valor += VB6Methods.Format6(oLib.CR_fFormataValor(dsetdt.Fields("rtlValorMonetario").Value) * fator, "#,##0.00", 0, 0)
					
					'*** TOTAL DE FILIAL ***
					If opRes(1).Value Or opRes(2).Value Then
						vtFil(dsetdt.Fields("rtlCodigoRubrica").Value).Rub = dsetdt.Fields("rtlCodigoRubrica").Value
						vtFil(dsetdt.Fields("rtlCodigoRubrica").Value).Refer += oLib.CR_fFormataValor(dsetdt.Fields("rtlValorReferencia").Value)
						vtFil(dsetdt.Fields("rtlCodigoRubrica").Value).Valor += VB6Methods.Format6(oLib.CR_fFormataValor(dsetdt.Fields("rtlValorMonetario").Value) * fator, "#,##0.00", 0, 0)
					End If
					
					'*** TOTAL DE LOTAÇÃO ***
					If opRes(2).Value Then
						vtLot(dsetdt.Fields("rtlCodigoRubrica").Value).Rub = dsetdt.Fields("rtlCodigoRubrica").Value
						vtLot(dsetdt.Fields("rtlCodigoRubrica").Value).Refer += oLib.CR_fFormataValor(dsetdt.Fields("rtlValorReferencia").Value)
						vtLot(dsetdt.Fields("rtlCodigoRubrica").Value).Valor += VB6Methods.Format6(oLib.CR_fFormataValor(dsetdt.Fields("rtlValorMonetario").Value) * fator, "#,##0.00", 0, 0)
					End If
			End Select
			dsetdt.MoveNext()
		End While
		dsetdt.Close()
		
		GoTo RetornaGosub

' A person is written and counted only if Detalhe found at least one printable entry. Rows are
' written side by side up to the longest list, with zeros padding shorter columns: 3 proventos, 1
' desconto and 0 AxB give 3 rows, and rows 2 and 3 have zeros in columns 2 and 3.
Resumo: 
		
		'*** IMPRESSÃO RESUMO ***
		'* Imprime resumo por Lotação (se possuir Moviento no Colaborador)
		If atCol <> 0 Or ttCol <> 0 Or xttCol <> 0 Then
			ttColLot = ttColLot + 1
			ttColFil = ttColFil + 1
			ttColEmp = ttColEmp + 1
			For K = 1 To 5000
				If K > atCol And K > ttCol And K > xttCol Then
					Exit For
				End If
				If atCol >= K Then
					oFolRes.CodRubrica1 = vtProv(K).Rub
					oFolRes.Referencia1 = vtProv(K).Refer
					oFolRes.Valor1 = vtProv(K).Valor
				Else
					oFolRes.CodRubrica1 = 0
					oFolRes.Referencia1 = 0
					oFolRes.Valor1 = 0
				End If
				If ttCol >= K Then
					oFolRes.CodRubrica2 = vtDesc(K).Rub
					oFolRes.Referencia2 = vtDesc(K).Refer
					oFolRes.Valor2 = vtDesc(K).Valor
				Else
					oFolRes.CodRubrica2 = 0
					oFolRes.Referencia2 = 0
					oFolRes.Valor2 = 0
				End If
				If xttCol >= K Then
					oFolRes.CodRubrica3 = vtAxBs(K).Rub
					oFolRes.Referencia3 = vtAxBs(K).Refer
					oFolRes.Valor3 = vtAxBs(K).Valor
				Else
					oFolRes.CodRubrica3 = 0
					oFolRes.Referencia3 = 0
					oFolRes.Valor3 = 0
				End If
				'
				NroSeql = NroSeql + 1
				oFolRes.NroSequencia = NroSeql
				oFolRes.TipoSecao = 0
				oFolRes.Salva(1)
			Next K
		End If
		
		GoTo RetornaGosub

' Writes one section 1 row per used rubric, in ascending code order, clearing every slot so the
' next lotação starts from zero. It then writes a section 2 row carrying the collaborator count.
' Person fields are blanked, but branch and lotação stay from the flushed collaborator.
TotalLotacao: 
		'*** TOTAL DE LOTAÇÃO ***
		For K = 1 To 5000
			If vtLot(K).Rub <> 0 Then
				oFolRes.CodRubrica1 = vtLot(K).Rub
				oFolRes.Referencia1 = vtLot(K).Refer
				oFolRes.Valor1 = vtLot(K).Valor
				oFolRes.CodRubrica2 = 0
				oFolRes.Referencia2 = 0
				oFolRes.Valor2 = 0
				oFolRes.CodRubrica3 = 0
				oFolRes.Referencia3 = 0
				oFolRes.Valor3 = 0
				oFolRes.CodPessoa = 0
				oFolRes.NomeColaborador = ""
				'
				
				NroSeql = NroSeql + 1
				oFolRes.NroSequencia = NroSeql
				oFolRes.TipoSecao = 1
				oFolRes.Salva(1)
			End If
			vtLot(K).Rub = 0
			vtLot(K).Refer = 0
			vtLot(K).Valor = 0
		Next K
		oFolRes.CodRubrica1 = 0
		oFolRes.Referencia1 = 0
		oFolRes.Valor1 = 0
		oFolRes.CodRubrica2 = 0
		oFolRes.Referencia2 = 0
		oFolRes.Valor2 = 0
		oFolRes.CodRubrica3 = 0
		oFolRes.Referencia3 = 0
		oFolRes.Valor3 = 0
		oFolRes.CodPessoa = 0
		oFolRes.NomeColaborador = ""
		oFolRes.TotColab = ttColLot
		NroSeql = NroSeql + 1
		oFolRes.NroSequencia = NroSeql
		oFolRes.TipoSecao = 2
		oFolRes.Salva(1)
		'* Zera o contador de Colaboradores da Lotação
		ttColLot = 0
		
		GoTo RetornaGosub
		
' Like the lotação total, using sections 3 and 4, and it also overwrites CodLotacao and Matricula
' with fixed values so these rows are not tied to one lotação.
TotalFilial: 
		'*** TOTAL DE FILIAL ***
		For K = 1 To 5000
			If vtFil(K).Rub <> 0 Then
				oFolRes.CodRubrica1 = vtFil(K).Rub
				oFolRes.Referencia1 = vtFil(K).Refer
				oFolRes.Valor1 = vtFil(K).Valor
				oFolRes.CodRubrica2 = 0
				oFolRes.Referencia2 = 0
				oFolRes.Valor2 = 0
				oFolRes.CodRubrica3 = 0
				oFolRes.Referencia3 = 0
				oFolRes.Valor3 = 0
				oFolRes.CodLotacao = "XXXXXXXXXXXXXXXXX"
				oFolRes.CodPessoa = 0
				oFolRes.Matricula = 9999999
				oFolRes.NomeColaborador = ""
				NroSeql = NroSeql + 1
				oFolRes.NroSequencia = NroSeql
				oFolRes.TipoSecao = 3
				oFolRes.Salva(1)
			End If
			vtFil(K).Rub = 0
			vtFil(K).Refer = 0
			vtFil(K).Valor = 0
		Next K
		oFolRes.CodRubrica1 = 0
		oFolRes.Referencia1 = 0
		oFolRes.Valor1 = 0
		oFolRes.CodRubrica2 = 0
		oFolRes.Referencia2 = 0
		oFolRes.Valor2 = 0
		oFolRes.CodRubrica3 = 0
		oFolRes.Referencia3 = 0
		oFolRes.Valor3 = 0
		oFolRes.CodLotacao = "XXXXXXXXXXXXXXXXX"
		oFolRes.CodPessoa = 0
		oFolRes.Matricula = 9999999
		oFolRes.NomeColaborador = ""
		oFolRes.TotColab = ttColFil
		NroSeql = NroSeql + 1
		oFolRes.NroSequencia = NroSeql
		oFolRes.TipoSecao = 4
		oFolRes.Salva(1)
		
		'* Zera o contador de Colaboradores da Filial
		ttColFil = 0
		GoTo RetornaGosub

' Like the branch total, using sections 5 and 6, and it also sets NroFilial to a fixed value;
' nothing is written after it, so these overrides are not undone.
TotalEmpresa: 
		'*** TOTAL DE EMPRESA ***
		For K = 1 To 5000
			If vtEmp(K).Rub <> 0 Then
				oFolRes.CodRubrica1 = vtEmp(K).Rub
				oFolRes.Referencia1 = vtEmp(K).Refer
				oFolRes.Valor1 = vtEmp(K).Valor
				oFolRes.CodRubrica2 = 0
				oFolRes.Referencia2 = 0
				oFolRes.Valor2 = 0
				oFolRes.CodRubrica3 = 0
				oFolRes.Referencia3 = 0
				oFolRes.Valor3 = 0
				oFolRes.NroFilial = 31000
				oFolRes.CodLotacao = "XXXXXXXXXXXXXXXXX"
				oFolRes.CodPessoa = 0
				oFolRes.Matricula = 9999999
				oFolRes.NomeColaborador = ""
				NroSeql = NroSeql + 1
				oFolRes.NroSequencia = NroSeql
				oFolRes.TipoSecao = 5
				oFolRes.Salva(1)
			End If
			vtEmp(K).Rub = 0
			vtEmp(K).Refer = 0
			vtEmp(K).Valor = 0
		Next K
		oFolRes.CodRubrica1 = 0
		oFolRes.Referencia1 = 0
		oFolRes.Valor1 = 0
		oFolRes.CodRubrica2 = 0
		oFolRes.Referencia2 = 0
		oFolRes.Valor2 = 0
		oFolRes.CodRubrica3 = 0
		oFolRes.Referencia3 = 0
		oFolRes.Valor3 = 0
		oFolRes.NroFilial = 31000
		oFolRes.CodLotacao = "XXXXXXXXXXXXXXXXX"
		oFolRes.CodPessoa = 0
		oFolRes.Matricula = 9999999
		oFolRes.NomeColaborador = ""
		oFolRes.TotColab = ttColEmp
		NroSeql = NroSeql + 1
		oFolRes.NroSequencia = NroSeql
		oFolRes.TipoSecao = 6
		oFolRes.Salva(1)
		GoTo RetornaGosub

' Clears the person lists, promotes the current keys to previous and loads the header of the
' current row, using the same rules as the initial header block.
NovoColaborador: 
		ReDim vtProv(0)
		ReDim vtDesc(0)
		ReDim vtAxBs(0)
		iNroFilialAnt = iNroFilialAtu
		sCodLotacaoAnt = sCodLotacaoAtu
		lCodPessoaAnt = dsethd.Fields("rtlCodPessoa").Value
		
		With oFolRes
			.NroEstacao = HSIS.NroEstacao
			.CodRelatorio = "FOLRAT"
			.CodEmpresa = HSIS.CodEmpresa
			If opRes(0).Value Then
				.TipoQuebraRelatorio = 1
				.TipoQuebraLotacao = 0
			ElseIf opRes(1).Value Then
				.TipoQuebraRelatorio = 2
				.TipoQuebraLotacao = 0
			Else
				.TipoQuebraRelatorio = 3
				.TipoQuebraLotacao = 1
			End If
			.NroFilial = iNroFilialAnt
			If sCodLotacaoAnt = "" Then
				.CodLotacao = "XXXXXXXXXXXXXXXXX"
				.Matricula = dsethd.Fields("fihNroMatrExterno").Value
			Else
				.CodLotacao = sCodLotacaoAnt
				If (iMetodoRateio = 2) Then
					.Matricula = Val(sCodLotacaoAnt)
				Else
					.Matricula = dsethd.Fields("fihNroMatrExterno").Value
				End If
			End If
			.CodPessoa = lCodPessoaAnt
			.NomeColaborador = dsethd.Fields("fihNomeExtenso").Value
			.DepSalFamilia = dsethd.Fields("fihDepSalFamilia").Value
			.DepIRRF = dsethd.Fields("fihDepIRRF").Value
			.CodCargo = dsethd.Fields("fihCodCargo").Value
			.Salario = oLib.CR_fFormataValor(dsethd.Fields("fihSalario").Value)
		End With
		
' Dispatches on the popped code; each code is pushed by exactly one call site.
RetornaGosub: 
		If pilhaGotos.Count = 0 Then
			Err.Raise(3)
		End If
		
		Select Case pilhaGotos.Pop()
			Case 1
				GoTo Retorno01
			Case 2
				GoTo Retorno02
			Case 3
				GoTo Retorno03
			Case 4
				GoTo ProximoRegistro
			Case 5
				GoTo Retorno05
			Case 6
				GoTo Retorno06
			Case 7
				GoTo Retorno07
			Case 8
				GoTo ProximoRegistro
			Case 9
				GoTo Retorno09
			Case 10
				GoTo Retorno10
			Case 11
				GoTo Retorno11
			Case 12
				GoTo Retorno12
			Case 13
				GoTo ProximoRegistro
			Case 14
				GoTo Retorno14
			Case 15
				GoTo Retorno15
			Case 16
				GoTo Retorno16
			Case 17
				GoTo Retorno15
			Case 18
				GoTo Retorno18
		End Select
	End Sub
	
	
	
	''' <summary>
	''' Index 0 and 3 pick the start and end lotação (method 1) or GPS (method 2); index 2 picks an
	''' economic indicator. PL1.Indice tells PL1_Change which boxes to fill, and the hourglass is
	''' reset there.
	''' </summary>
	Private Sub cmdPlst_Click(ByRef Index As Short)
		MousePointer = VBRUN.MousePointerConstants.vbHourglass
		PL1.DBClasse = HSIS.BDClasse
		PL1.DBConexao = HSIS.BDConexao
		PL1.Indice = Index
		
		Select Case Index
			Case 0, 3
				If (iMetodoRateio = 1) Then
					PL1.Titulo = "Lotação"
					PL1.Campo1 = "lotCodLotacao"
					PL1.Campo2 = "lotDenominacao"
					PL1.Sql = "LOTACAO WHERE lotCodEmpresa='" & CR77Lib.P_EmpLotac & "' AND lotHabilitado=0"
					PL1.SqlOrdCod = "ORDER BY lotCodLotacao ASC"
					PL1.SqlOrdAlfa = "ORDER BY lotDenominacao ASC"
				Else
					PL1.Tipo = CRPLst80.crEnumTipoPickList.plListViewReport
					PL1.Titulo = "GPS"
					PL1.Campo1 = "grpCodGRPS"
					PL1.Campo2 = "grpDenominacao"
					PL1.Sql = "GPRS WHERE grpCodEmpresa='" & HSIS.CodEmpresa & "' AND (grpHabilitado = 0 OR grpHabilitado Is Null)"
					PL1.SqlOrdCod = "ORDER BY grpCodGRPS ASC"
					PL1.SqlOrdAlfa = "ORDER BY grpDenominacao ASC"
				End If
			Case 2
				PL1.Tipo = CRPLst80.crEnumTipoPickList.plListViewReport
				PL1.Titulo = "Indic. Econômicos"
				PL1.Campo1 = "iecCodIndicEconomico"
				PL1.Campo2 = "iecDenominacao"
				PL1.Sql = "INDIC_ECONOMICO"
				PL1.SqlOrdCod = "ORDER BY iecCodIndicEconomico ASC"
		End Select
		
		PL1.Ativa()
	End Sub
	
	''' <summary>
	''' Routes toolbar keys; errors from printing are shown here and the pointer is restored.
	''' </summary>
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
		On Error GoTo trataERR
		
		Dim Botao As String
		Botao = button.Key
		
		Select Case Botao
			Case "SAI"
				VB6Methods.Unload6(Me)
				Exit Sub
			Case "IMPRIME"
				sImprime()
		End Select
		
Sair: 
		MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
trataERR: 
		oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
		Resume Sair
	End Sub
	''' <summary>
	''' Reads the method by switching oOpcMgr to module 6 for option 8, then restores the form's
	''' module. The method sets captions, picklist and report file. oFolRes must get its connection
	''' here before sImprime can delete or save rows.
	''' </summary>
	Private Sub Form_Load() Handles MyBase.Load
		setaHelpContextID(Me)

		Me.Icon = FMDI.Icon

		' Centraliza o form
		CR_s76CenterForm(Me)

		' Cria referencia objeto Relatorio
		Report1 = New CRRelMgr80.CRGerenciadorRelatorios

		' Calcula e seta dimensões de preview
		CR77LibRelats.CR_s77SetRPreviewDim(Report1, Me.Caption)

		' Ativa barra de botoes
		CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
		CRTBAR1.CR_SetBarra("0000001")

		With oOpcMgr
			.CR_NroModulo = 6 '*** Rateio de pessoal
			I_sArgRet = .CR_GetValorOpcao(8) 'Método de rateio
			If I_sArgRet = "1" Then
				iMetodoRateio = 1
			Else
				iMetodoRateio = 2
			End If
			.CR_NroModulo = HSIS.NroModulo
			I_sArgRet = .CR_GetValorOpcao(0)
		End With

		If (iMetodoRateio = 1) Then
			Me.Caption = Me.Caption & "   *** Lotação "
			lblLotGPS.Caption = "Lotação"
			opRes(2).Caption = "Lotação"
			optOpc(2).Caption = "Seleção de Lotação"
		Else
			Me.Caption = Me.Caption & "   *** GPS ***"
			lblLotGPS.Caption = "GPS"
			opRes(2).Caption = "GPS"
			optOpc(2).Caption = "Seleção de GPS"
		End If

		With oFolRes
			.BDClasse = HSIS.BDClasse
			.BDConexao = HSIS.BDConexao
		End With

		Call oModObj.CR_sCarregaFiliais(cbFilial, 2)
		Call oModObj.CR_sCarregaFiliais(cbFilialF, 2)

		' Counter shared with other forms; Form_Unload decrements it.
		I_ProcGeracaoAtivo = I_ProcGeracaoAtivo + 1
	End Sub
	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
		' Errors are ignored so teardown always reaches the counter decrement.
		On Error Resume Next

		VB6ArrayMethods.Erase6(vtProv)
		VB6ArrayMethods.Erase6(vtDesc)
		VB6ArrayMethods.Erase6(vtAxBs)
		VB6ArrayMethods.ClearArray6(vtLot)
		VB6ArrayMethods.ClearArray6(vtFil)
		VB6ArrayMethods.ClearArray6(vtEmp)

		I_ProcGeracaoAtivo = I_ProcGeracaoAtivo - 1
	End Sub
	''' <summary>
	''' Keeps the summary level compatible with the filter: a branch filter disables the company
	''' level and moves off it, and a lotação filter forces the lotação level.
	''' </summary>
	Private Sub optOpc_Click(ByRef Index As Short)

		If optOpc(0).Value Then
			opRes(0).Enabled = True
			opRes(1).Enabled = True
			opRes(2).Enabled = True
		ElseIf optOpc(1).Value Then 
			opRes(0).Enabled = False
			opRes(1).Enabled = True
			opRes(2).Enabled = True
			If opRes(0).Value Then
				opRes(1).Value = True
			End If
		Else
			opRes(0).Enabled = False
			opRes(1).Enabled = False
			opRes(2).Enabled = True
			opRes(2).Value = True
		End If

	End Sub
	''' <summary>
	''' Status False clears the boxes for the given index; clearing the indicator also disables the
	''' quotation button and its values, so no stale factor is used.
	''' </summary>
	Private Sub PL1_Change(Indice As Short, ByVal Status As Boolean) Handles PL1.Change

		If Status = False Then
			If Indice = 0 Then
				txNomeLotacao.Text = ""
			ElseIf Indice = 2 Then 
				txCodIndic.Text = ""
				txNomeIndic.Text = ""
				cmdCotacao.Enabled = False
				txeDataCotac.Text = ""
				txValorCotac.Text = ""
				txMultiplCotac.Text = ""
				txDivisCotac.Text = ""
			ElseIf Indice = 3 Then 
				txNomeLotacaoF.Text = ""
			End If
		Else
			If Indice = 0 Then
				txNomeLotacao.Text = PL1.Retorno1
			ElseIf Indice = 2 Then 
				txCodIndic.Text = PL1.Retorno1
				txNomeIndic.Text = PL1.Retorno2
				cmdCotacao.Enabled = True
			ElseIf Indice = 3 Then 
				txNomeLotacaoF.Text = PL1.Retorno1
			End If
		End If
		MousePointer = VBRUN.MousePointerConstants.vbDefault

	End Sub
	''' <summary>
	''' Reports picklist errors and restores the pointer left as hourglass by cmdPlst_Click.
	''' </summary>
	Private Sub PL1_TrapError(Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
		Call oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
		MousePointer = VBRUN.MousePointerConstants.vbDefault
	End Sub
End Class
