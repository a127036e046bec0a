' Event handlers for the movement-header screen: a search fills GridHeader from oMovHeader, and an
' export panel lists the titles already in the grid. iCtrlExp is the state they share. The export
' button sets it to 1 and disables the grid. The close button sets it back to 0. The search and
' details buttons refuse to run while it is 1. The export list therefore reflects whatever the
' last search loaded, so a search must come before an export.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VBLibrary.VB6Methods
Imports VBLibrary.MSFlexGridLib
Partial Friend Class f77MovimentoFinHeaderNew
	Inherits VBLibrary.VB6Form
	
	''' <summary>
	''' Opens the export panel and rebuilds lstTitulos from every non-empty title row of the grid.
	''' The columns read here (2 title, 4 species code, 5 species name, 6 company code) match the
	''' order CmdBusca uses in AddItem, so changing one requires changing the other.
	''' </summary>
	Private Sub cmdExportacao_Click() Handles cmdExportacao.Click
		Dim sCodEmpresa As String
		Dim sTitulo As String
		Dim sDenomEspecie As String
		Dim sCodEspecie As String
		Dim nLinhas As Short
		
		On Error GoTo TrataErro
		GridHeader.Enabled = False
		' Setting this flag blocks CmdBusca and CmdDetalhes until cmdFechaExportacao clears it.
		iCtrlExp = 1
		frExportacao.Visible = True
		lstTitulos.Clear()
		
		' Row 0 is the header row, so scanning starts at row 1.
		For nLinhas = 1 To GridHeader.Rows - 1 Step 1
			GridHeader.Row = nLinhas
			GridHeader.Col = 2
			If GridHeader.Text <> "" Then
				' Titles of 15 characters or fewer are padded to exactly 15 so list entries line
				' up, e.g. "ABC" gets 12 trailing spaces; longer titles are only trimmed.
				If Len6(Trim(GridHeader.Text)) > 15 Then
					sTitulo = Trim(GridHeader.Text)
				Else
					sTitulo = VB.Left(GridHeader.Text & Space(15), 15)
				End If
				GridHeader.Col = 4
				sCodEspecie = GridHeader.Text
				GridHeader.Col = 5
				sDenomEspecie = GridHeader.Text
				GridHeader.Col = 6
				sCodEmpresa = GridHeader.Text
				lstTitulos.AddItem(sCodEmpresa & " - " & sTitulo & " - " & sCodEspecie & "-" & sDenomEspecie, -1)
			End If
		Next nLinhas
		
TrataF: 
		Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Sub
TrataErro: 
		' Any error is reported through the shared library, then control resumes at TrataF so the
		' mouse pointer is restored.
		X = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Exportação Movimento Financeiro")
		Resume TrataF
	End Sub
	
	Private Sub CmdDetalhes_Click() Handles CmdDetalhes.Click
		If iCtrlExp = 1 Then
			MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
			Exit Sub
		End If
		' The details form is shown modally, so this form waits until it closes.
		f77MovimentoFinDet.Show(1, Nothing)
	End Sub
	
	Private Sub cmdDePara_Click() Handles cmdDePara.Click
		' The mapping form opens non-modally and is then pointed at the FIN_ESPECIE_PAGTO table.
		ZentaRia.frmCadDePara.Show(0, Nothing)
		ZentaRia.frmCadDePara.sSetaTabela("FIN_ESPECIE_PAGTO")
	End Sub
	''' <summary>
	''' Loads the headers for the chosen competence and generation time into GridHeader. It also
	''' enables export only when at least one row was found.
	''' </summary>
	Private Sub CmdBusca_Click() Handles CmdBusca.Click
		Dim Nulo As Boolean
		Dim sSQL2 As String
		Dim Cont As Short
		Dim sAux As String
		Dim Posicao As Short
		On Error GoTo TrataErro
		
		sSQL2 = ""
		
		If iCtrlExp = 1 Then
			MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
			Exit Sub
		End If
		
		If CbLista.Text = "" Then
			MsgBox6("PC 3", MsgBoxStyle.Information, "Aviso")
			MsgBox6("Selecione uma competência da lista", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Aviso")
			' Pads the grid to roughly one row per 230 height units, e.g. a height of 2300 gives
			' 10 rows, so the visible area is filled with blank rows.
			If GridHeader.Rows < 11 Then
				GridHeader.Rows = CInt(GridHeader.Height / 230)
			End If
		Else
			sMontaGrid()
			Cont = 0
			With oMovHeader
				.ID_EMP_CODIGO_HUMANUS = ""
				.ID_COMPETENCIA = MskCompet.Text
				' CbLista text is expected to hold a 10-character date, one separator, then an
				' 8-character time starting at position 12.
				.ID_DATA_GERACAO = VB.Left(CbLista.Text, 10)
				.ID_HORA_GERACAO = VB.Mid(CbLista.Text, 12, 8)
				
				' Any restriction text after "AND (PESTIPOPESSOA" is dropped. Each run of digits
				' in the remainder is wrapped in "$[" and "]", e.g. "F IN (12,3)" becomes "F IN
				' ($[12],$[3])".
				sSQL2 = CR77Lib.CR_GetSqlAplRestricao(CR77LibLogin.HSIS.CodEmpresa, "ID_FILIAL_CODIGO_HUMANUS", "", CR77Lib.oModObj.CR_TipoRestricao)
				If Trim(sSQL2) <> "" Then
					Posicao = InStr(sSQL2, "AND (PESTIPOPESSOA")
					If Posicao Then
						sSQL2 = VB.Mid(sSQL2, 1, Posicao - 1)
						sAux = ""
						For Posicao = 1 To Len6(sSQL2)
							If IsNumeric6(VB.Mid(sSQL2, Posicao, 1)) Then
								' Nulo tracks whether the scan is inside a digit run. It starts
								' False, so the first digit of a run opens the bracket.
								If Not Nulo Then
									Nulo = True
									sAux = sAux & "$[" & VB.Mid(sSQL2, Posicao, 1)
								Else
									sAux = sAux & VB.Mid(sSQL2, Posicao, 1)
								End If
							Else
								If Not Nulo Then
									sAux = sAux & VB.Mid(sSQL2, Posicao, 1)
								Else
									sAux = sAux & "]" & VB.Mid(sSQL2, Posicao, 1)
									Nulo = False
								End If
							End If
						Next Posicao
						sSQL2 = sAux
					End If
				End If
				.SqlComplementar = sSQL2
				
				.MontaSetComp()
				' Retorno being True right after MontaSetComp means there are no records, so only
				' blank padding rows are shown.
				If .Retorno Then
					If GridHeader.Rows < 11 Then
						GridHeader.Rows = CInt(GridHeader.Height / 230)
					End If
				Else
					GridHeader.ColAlignment(1) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(2) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(3) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(4) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(5) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(6) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(7) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(8) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(9) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(10) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(11) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(12) = AlignmentSettings.flexAlignRightCenter
					GridHeader.ColAlignment(13) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(14) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(15) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(16) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(17) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(18) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(19) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(20) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(21) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(22) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(23) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(24) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(25) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(26) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(27) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(28) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(29) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(30) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(31) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(32) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(33) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(34) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(35) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(36) = AlignmentSettings.flexAlignCenterBottom
					GridHeader.ColAlignment(37) = AlignmentSettings.flexAlignLeftBottom
					GridHeader.ColAlignment(38) = AlignmentSettings.flexAlignLeftBottom
					
					' Each record is added as one tab-separated row and LeProximo advances the
					' cursor; the loop ends when Retorno turns True. Lookups for company name and
					' descriptions run once per row.
					Do Until .Retorno
						Cont += 1
						GridHeader.AddItem(.ID_DATA_GERACAO & " " & Chr(9) & .ID_HORA_GERACAO & Chr(9) & .ID_TITULO & Chr(9) & .ID_SERIE & Chr(9) & .ID_ESPECIE_PAGAMENTO & Chr(9) & .ID_ESPECIE_PAGAMENTO_DENOM & Chr(9) & .ID_EMP_CODIGO_HUMANUS & Chr(9) & CR77Lib.oModObj.CR_fBuscaEmpNome(.ID_EMP_CODIGO_HUMANUS) & Chr(9) & .ID_FILIAL_CODIGO_HUMANUS & Chr(9) & .ID_FILIAL_DENOMINACAO_HUMANUS & Chr(9) & .ID_DATA_EMISSAO & Chr(9) & .ID_DATA_VENCIMENTO & Chr(9) & Format6(.ID_VALOR_TOTAL_TITULO, "#,###.00", 0, 0) & Chr(9) & .ID_EMP_COD_FIN_CONTABIL & Chr(9) & .ID_EMP_RAZAO_SOC_FIN_CONT & Chr(9) & .ID_EMP_SUP_FIN_CONTABIL & Chr(9) & .ID_FILIAL_COD_FIN_CONTABIL & Chr(9) & .ID_FILIAL_SUP_FIN_CONTABIL & Chr(9) & .ID_COMPETENCIA & Chr(9) & .ID_SIGLA_AREA & Chr(9) & CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & Chr(9) & .ID_SIGLA_PAGAMENTO & Chr(9) & CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO) & Chr(9) & .ID_CALENDARIO & Chr(9) & .ID_CALENDARIO_DENOMINACAO & Chr(9) & .ID_FLOUT & Chr(9) & .ID_FLOUT_SINAL & Chr(9) & .ID_FLOUT_A_P & Chr(9) & .ID_NATUREZA_DESPESA & Chr(9) & .ID_NATUREZA_DESPESA_DENOM & Chr(9) & .ID_INVOICE & Chr(9) & .ID_PATR_AFETACAO_CODIGO & Chr(9) & .ID_STATUS_TITULO & Chr(9) & CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", .ID_STATUS_TITULO) & Chr(9) & .ID_TEXTO_ERRO & Chr(9) & .ID_DATA_SYSTEM & Chr(9) & .ID_ANEXO_SIM_NAO_DOC & Chr(9) & .ID_SQPROCESSO & Chr(9) & .ID_SQREGISTRO, -1)
						.LeProximo()
					Loop 
					' Padding only happens when few rows came back and the grid is still shorter
					' than its visible height.
					If Cont < 11 AndAlso GridHeader.Rows < CInt(GridHeader.Height / 230) Then
						GridHeader.Rows = CInt(GridHeader.Height / 230)
					End If
					' Export is enabled only when the search produced rows, so the export list is
					' never built from an empty result.
					If Cont > 0 Then
						cmdExportacao.Enabled = True
					Else
						cmdExportacao.Enabled = False
					End If
				End If
			End With
		End If
		
TrataF: 
		Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Sub
TrataErro: 
		X = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "CmdBusca_Click", 0)
		Resume TrataF
		
	End Sub
	''' <summary>
	''' Clears the selection of every title in the export list.
	''' </summary>
	Private Sub cmdDesmFilTodos_Click() Handles cmdDesmFilTodos.Click
		Dim I As Short
		For I = 0 To lstTitulos.ListCount - 1 Step 1
			lstTitulos.Selected(I) = False
		Next 
	End Sub
	
	''' <summary>
	''' Hides the export panel and re-enables the grid and the blocked buttons by resetting the
	''' shared flag.
	''' </summary>
	Private Sub cmdFechaExportacao_Click() Handles cmdFechaExportacao.Click
		frExportacao.Visible = False
		GridHeader.Enabled = True
		iCtrlExp = 0
	End Sub
End Class
