' Lists, loads and edits financial movement header records. Changing MskCompet queries
' MOV_FINANCEIRO_HEADER for the company and competence and fills CbLista. Clicking a GridHeader
' row loads that header through oMovHeader.MontaSet and copies its fields, plus four looked-up
' descriptions, into the 40 TxCampo boxes. Double click runs the same load and then unlocks the
' editable boxes. The bHeaderCarregado flag links the click and double-click handlers. PL1
' picklist results are written back into fixed boxes.
Option Strict Off
Option Explicit On

Partial Friend Class f77MovimentoFinHeader
	Inherits VBLibrary.VB6Form

	''' <summary>
	''' Set False when a click load starts and True only once every box is filled;
	''' GridHeader_DblClick reads it to decide whether to unlock fields.
	''' </summary>
	Private bHeaderCarregado As Boolean

	Private Sub GridHeader_Click() Handles GridHeader.Click
		
		On Error GoTo Trata_Erro
		
		' Reset first so that any early exit or error leaves the flag False.
		bHeaderCarregado = False
		With GridHeader
			.Col = 0
			
			' An empty first cell means the row has no record, so the toolbar crND button is
			' pressed and nothing is loaded.
			If Trim(.Text) = "" Then
				CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crND)
				Exit Sub
			End If
		End With 
		
		' PL1_Change sets this again when a status is picked through picklist index 5.
		idAltStatus = False
		
		With oMovHeader
			
			' The key comes from grid columns 0, 1, 8, 4 and 2 of the selected row, the company
			' from the login and the competence from the masked box.
			.ID_DATA_GERACAO = GridHeader.get_TextMatrix(GridHeader.RowSel, 0)
			.ID_HORA_GERACAO = GridHeader.get_TextMatrix(GridHeader.RowSel, 1)
			
			.ID_EMP_CODIGO_HUMANUS = CR77LibLogin.HSIS.CodEmpresa
			.ID_FILIAL_CODIGO_HUMANUS = GridHeader.get_TextMatrix(GridHeader.RowSel, 8)
			.ID_COMPETENCIA = MskCompet.Text
			.ID_ESPECIE_PAGAMENTO = GridHeader.get_TextMatrix(GridHeader.RowSel, 4)
			.ID_TITULO = GridHeader.get_TextMatrix(GridHeader.RowSel, 2)
			
			' The trimmed key is copied into the CTLib fields before MontaSet, so they hold it
			' even when the load then returns early.
			CTLib.sDataGer = Trim(.ID_DATA_GERACAO)
			CTLib.sHora_Geracao = Trim(.ID_HORA_GERACAO)
			CTLib.sFilial_Codigo_Humanus = Trim(.ID_FILIAL_CODIGO_HUMANUS)
			CTLib.sCompetencia = Trim(.ID_COMPETENCIA)
			CTLib.sEspecie_Pagamento = Trim(.ID_ESPECIE_PAGAMENTO)
			CTLib.sTitulo = Trim(.ID_TITULO)
			
			.MontaSet()
			' When Retorno is True the sub exits before any box changes, so bHeaderCarregado stays
			' False and a double click will not unlock anything.
			If .Retorno Then Exit Sub
			
			TxCampo(0).Text = .ID_DATA_GERACAO
			TxCampo(1).Text = .ID_HORA_GERACAO
			TxCampo(2).Text = .ID_EMP_CODIGO_HUMANUS
			TxCampo(3).Text = .ID_EMP_RAZAO_SOC_HUMANUS
			TxCampo(4).Text = .ID_EMP_COD_FIN_CONTABIL
			TxCampo(5).Text = .ID_EMP_RAZAO_SOC_FIN_CONT
			TxCampo(6).Text = .ID_EMP_SUP_FIN_CONTABIL
			TxCampo(7).Text = .ID_FILIAL_CODIGO_HUMANUS
			TxCampo(8).Text = .ID_FILIAL_DENOMINACAO_HUMANUS
			TxCampo(9).Text = .ID_FILIAL_COD_FIN_CONTABIL
			TxCampo(10).Text = .ID_FILIAL_SUP_FIN_CONTABIL
			TxCampo(11).Text = .ID_COMPETENCIA
			TxCampo(12).Text = .ID_ESPECIE_PAGAMENTO
			TxCampo(13).Text = .ID_ESPECIE_PAGAMENTO_DENOM
			TxCampo(14).Text = .ID_SIGLA_AREA
			TxCampo(15).Text = .ID_SIGLA_PAGAMENTO
			TxCampo(16).Text = .ID_TITULO
			TxCampo(17).Text = .ID_SERIE
			TxCampo(18).Text = .ID_CALENDARIO
			TxCampo(19).Text = .ID_CALENDARIO_DENOMINACAO
			TxCampo(20).Text = .ID_FLOUT
			TxCampo(21).Text = .ID_FLOUT_SINAL
			TxCampo(22).Text = .ID_FLOUT_A_P
			TxCampo(23).Text = .ID_NATUREZA_DESPESA
			TxCampo(24).Text = .ID_NATUREZA_DESPESA_DENOM
			TxCampo(25).Text = .ID_DATA_EMISSAO
			TxCampo(26).Text = .ID_DATA_VENCIMENTO
			TxCampo(27).Text = .ID_INVOICE
			TxCampo(28).Text = .ID_STATUS_TITULO
			' The total is shown with two decimals, for example 1234.5 becomes "1234.50".
			TxCampo(29).Text = VBLibrary.VB6Methods.Format6(.ID_VALOR_TOTAL_TITULO, "####.00", 0, 0)
			TxCampo(30).Text = .ID_TEXTO_ERRO
			TxCampo(31).Text = .ID_DATA_SYSTEM
			
			' Boxes 32 to 35 do not come from oMovHeader; each is a description that
			' CR_f77GetDescrFinanc looks up from the stored code under the named lookup.
			TxCampo(32).Text = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SERIEPAGTO", .ID_SERIE)
			
			TxCampo(33).Text = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA)
			
			TxCampo(34).Text = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO)
			
			TxCampo(35).Text = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", .ID_STATUS_TITULO)
			
			TxCampo(36).Text = .ID_PATR_AFETACAO_CODIGO
			TxCampo(37).Text = .ID_ANEXO_SIM_NAO_DOC
			TxCampo(38).Text = .ID_SQPROCESSO
			TxCampo(39).Text = .ID_SQREGISTRO
			
			CRTBAR1.CR_SetBarra("2122200")
			CmdDetalhes.Enabled = True
			bHeaderCarregado = True
		End With 
		
		' Extending ColSel to the last column highlights the whole selected row.
		GridHeader.ColSel = GridHeader.Cols - 1
		
		
Trata_Fim: 
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
		
Trata_Erro: 
		' Errors are reported and then sent to Trata_Fim, which restores the pointer; the flag
		' stays False if the error came before the end of the load.
		X = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "GridHeader_Click", 0)
		Resume Trata_Fim
		
	End Sub

	
	Private Sub GridHeader_DblClick() Handles GridHeader.DblClick
		
		With GridHeader
			.Col = 0
			
			' The click handler's blank-row check, repeated so that handler is not run for it.
			If Trim(.Text) = "" Then
				CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crND)
				Exit Sub
			End If
			
		End With 
		
		' The click handler does the actual load; only a load that reached its end lets the fields
		' be unlocked.
		Call GridHeader_Click()
		If Not bHeaderCarregado Then Exit Sub
		
		' Unlocks only the boxes that sBloqueiaCampos does not force locked, and enables the
		' picklist buttons.
		Call sBloqueiaCampos(False)
		
		
		CRTBAR1.CR_SetBarra("2211100")
		
	End Sub

	
	Private Sub MskCompet_Change() Handles MskCompet.Change
		
		On Error GoTo Trata_Erro
		
		Dim lReg As ADODB.Recordset
		Dim sSql As String
		Dim sCompetAux As String
		Dim sCamposAux As String
		Dim i As Short
		Dim ct As Short
		Dim TemNumeric As Boolean
		Dim sSqlClausAux As String
		
		cmdExportacao.Enabled = False
		
		' Nothing is queried until the raw value has six characters; export stays disabled in
		' every case.
		If VBLibrary.VB6Methods.Len6(CRLib80.CRBiblioteca.GetTextBoxValue(MskCompet)) <> 6 Then GoTo Trata_Fim
		
		sSql = ""
		sSqlClausAux = ""
		' Reorders the raw value from month-year to year-month, e.g. "032024" gives "2024" & "03"
		' = "202403"; the SQL below still compares with the masked MskCompet.Text.
		sCompetAux = Strings.Right(CRLib80.CRBiblioteca.GetTextBoxValue(MskCompet), 4) & Strings.Left(CRLib80.CRBiblioteca.GetTextBoxValue(MskCompet), 2)
		
		
		' A True result from the check is treated as a rejection: message 535 is shown and focus
		' goes back to the box.
		If CR77Lib.oLib.CR_fValidaCompetencia(sCompetAux) Then
			X = CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
			MskCompet.SetFocus()
			GoTo Trata_Fim
		End If
		
		i = 0
		CbLista.Clear()
		
		' With F_TrRubSubGrupo the denomination is read from the header's own column; otherwise
		' FIN_ESPECIE_PAGTO is joined on CodEspecie to get Denominacao. Quotes in the values are
		' doubled.
		If CTLib.F_TrRubSubGrupo Then
			sSql = "SELECT distinct ID_DATA_GERACAO, ID_HORA_GERACAO, ID_ESPECIE_PAGAMENTO, ID_ESPECIE_PAGAMENTO_DENOM"
			sSql = sSql & " FROM MOV_FINANCEIRO_HEADER"
			sSql = sSql & " WHERE ID_EMP_CODIGO_HUMANUS = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
			sSql = sSql & " AND ID_COMPETENCIA = '" & Replace(MskCompet.Text, "'", "''") & "'"
		Else 
			sSql = "SELECT distinct ID_DATA_GERACAO, ID_HORA_GERACAO, ID_ESPECIE_PAGAMENTO, Denominacao"
			sSql = sSql & " FROM MOV_FINANCEIRO_HEADER, FIN_ESPECIE_PAGTO"
			sSql = sSql & " WHERE ID_EMP_CODIGO_HUMANUS = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
			sSql = sSql & " AND ID_ESPECIE_PAGAMENTO = CodEspecie"
			sSql = sSql & " AND ID_COMPETENCIA = '" & Replace(MskCompet.Text, "'", "''") & "'"
		End If
		
		
		'Implementa Restrição
		sSqlClausAux = CR77Lib.CR_GetSqlAplRestricao(CR77LibLogin.HSIS.CodEmpresa, "ID_FILIAL_CODIGO_HUMANUS", "", CR77Lib.oModObj.CR_TipoRestricao)
		If Trim(sSqlClausAux) <> "" Then
			'Isola a clasula que não é passada pela funcao de tipo Restrição
			ct = InStr(sSqlClausAux, "AND (PESTIPOPESSOA")
			' Only when the marker is found is the clause cut before it and its numbers quoted;
			' otherwise the restriction is appended unchanged.
			If ct Then
				sSqlClausAux = Mid(sSqlClausAux, 1, ct - 1)
				sCamposAux = ""
				
				'Varre a string até encontrar um numeral e quando encontrar não adiciona aspas simples(')
				'com essa regra quando encontrar mais de um numeral e falta das aspas (')
				'teremos valores não ambíguos em consultas desnecessários ao usuário
				For ct = 1 To VBLibrary.VB6Methods.Len6(sSqlClausAux)
					If VBLibrary.VB6Methods.IsNumeric6(Mid(sSqlClausAux, ct, 1)) Then
						If TemNumeric = False Then
							TemNumeric = True
							sCamposAux = sCamposAux & "'" & Mid(sSqlClausAux, ct, 1)
						Else
							sCamposAux = sCamposAux & Mid(sSqlClausAux, ct, 1)
						End If
					Else
						If TemNumeric = False Then
							sCamposAux = sCamposAux & Mid(sSqlClausAux, ct, 1)
						Else
							sCamposAux = sCamposAux & "'" & Mid(sSqlClausAux, ct, 1)
							TemNumeric = False
						End If
					End If
				Next 
				sSqlClausAux = sCamposAux
			End If
		End If
		sSql = sSql & sSqlClausAux
		'------------------------
		
		sSql = sSql & " ORDER BY ID_DATA_GERACAO DESC, ID_HORA_GERACAO DESC, ID_ESPECIE_PAGAMENTO ASC"
		
		lReg = CR77LibLogin.HSIS.BDConexao.Execute(sSql, , 0)
		
		' An empty result only shows a notice; otherwise each row is added at index i as "date
		' hour   species-denomination".
		If lReg.EOF Then
			VBLibrary.VB6Methods.MsgBox6("Nenhuma ocorrência encontrada para esta empresa nesta competência", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Aviso")
		Else 
			
			Do While Not lReg.EOF
				If CTLib.F_TrRubSubGrupo Then
					CbLista.AddItem(lReg.Fields("ID_DATA_GERACAO").Value & " " & lReg.Fields("ID_HORA_GERACAO").Value & "   " & lReg.Fields("ID_ESPECIE_PAGAMENTO").Value & "-" & lReg.Fields("ID_ESPECIE_PAGAMENTO_DENOM").Value, i)
				Else 
					CbLista.AddItem(lReg.Fields("ID_DATA_GERACAO").Value & " " & lReg.Fields("ID_HORA_GERACAO").Value & "   " & lReg.Fields("ID_ESPECIE_PAGAMENTO").Value & "-" & lReg.Fields("Denominacao").Value, i)
				End If
				lReg.MoveNext()
				i = i + 1
			Loop 
		End If
		lReg.Close()
		lReg = Nothing
		
Trata_Fim: 
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
		
Trata_Erro: 
		' The recordset is closed here only if it was opened before the error.
		If Not lReg Is Nothing Then
			If lReg.State = ADODB.ObjectStateEnum.adStateOpen Then lReg.Close()
		End If
		X = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "MskCompet_Change", 0)
		Resume Trata_Fim
		
	End Sub

	
	Private Sub MskCompet_GotFocus() Handles MskCompet.GotFocus
		
		' While iCtrlExp is 1 only a warning is shown; otherwise seven characters from the start
		' are selected so typing replaces the whole entry.
		If iCtrlExp = 1 Then
			VBLibrary.VB6Methods.MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Aviso")
		Else 
			MskCompet.SelStart = 0
			MskCompet.SelLength = 7
		End If
		
	End Sub

	
	Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
		
		' A False Status clears the boxes tied to the picklist index; a True one fills the same
		' boxes from Retorno1, Retorno2 or, for index 6, Retorno3.
		If Status = False Then
			Select Case Indice
				Case 0
					TxCampo(14).Text = ""
				Case 1
					TxCampo(15).Text = ""
				Case 2
					TxCampo(17).Text = ""
				Case 3
					TxCampo(23).Text = ""
					TxCampo(24).Text = ""
				Case 4
					TxCampo(18).Text = ""
					TxCampo(19).Text = ""
				Case 5
					TxCampo(28).Text = ""
					TxCampo(35).Text = ""
					' Index 5 marks the status as changed whether it was cleared or picked.
					idAltStatus = True
				Case 6
					TxCampo(36).Text = ""
			End Select
			MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
			Exit Sub
		End If
		
		Select Case Indice
			Case 0
				TxCampo(14).Text = PL1.Retorno1
			Case 1
				TxCampo(15).Text = PL1.Retorno1
			Case 2
				TxCampo(17).Text = PL1.Retorno1
			Case 3
				TxCampo(23).Text = PL1.Retorno1
				TxCampo(24).Text = PL1.Retorno2
			Case 4
				TxCampo(18).Text = PL1.Retorno1
				TxCampo(19).Text = PL1.Retorno2
			Case 5
				TxCampo(28).Text = PL1.Retorno1
				TxCampo(35).Text = PL1.Retorno2
				idAltStatus = True
			Case 6
				TxCampo(36).Text = PL1.Retorno3
		End Select
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
	End Sub

	Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
		
		' 16 is the value of vbCritical.
		CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
		
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		
	End Sub

	Private Sub TxCampo_GotFocus(ByRef Index As Short)
		
		' Only warns while iCtrlExp is 1; focus is not moved away.
		If iCtrlExp = 1 Then VBLibrary.VB6Methods.MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Aviso")
		
	End Sub
	
	
	''' <summary>
	''' Builds the source key by type: "FILIAL" gives company &amp; ";" &amp; code, e.g. "001;0002";
	''' "TIPO_PLANO" uses "000" instead of pCodEmpresa when P_EmpPlnContbl is "000". It returns
	''' CodDestino, with &amp; "" turning a null into an empty string.
	''' </summary>
	Private Function fGetDePara(ByRef pTipoDePara As String, ByRef pCodHumanus As String, Optional ByRef pCodEmpresa As String = "") As String
10000:	On Error GoTo Trata_Erro_Funcs
10005:
		Dim oDePara As New oCST_DEPARA
10010:
10015:	With oDePara
10020:		.BDConexao = CR77LibLogin.HSIS.BDConexao
10025:		.BDClasse = CR77LibLogin.HSIS.BDClasse
10030:		.TipoDePara = pTipoDePara
10035:		Select Case pTipoDePara
				Case "FILIAL"
10040:				.CodHumanus = CR77LibLogin.HSIS.CodEmpresa & ";" & pCodHumanus
					
				Case "TIPO_PLANO"
10045:				.CodHumanus = If(CR77Lib.P_EmpPlnContbl = "000", "000", pCodEmpresa) & ";" & pCodHumanus
					
				Case Else
10050:				.CodHumanus = pCodHumanus
10055:
			End Select
10060:		.TotalSet = False
10065:		.MontaSet()
10070:		fGetDePara = .CodDestino & ""
10075:
		End With
10080:
Trata_Fim:
10085:	oDePara = Nothing
10090:	Exit Function
10095:
' Erl reports the numbered label where the error happened, e.g. 10065 for MontaSet; a handler
' result of 5 resumes at the next line, and any other result returns an empty string.
Trata_Erro_Funcs:
		Dim iRet As Short
10100:	iRet = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Func: fGetDePara - Linha: " & Erl())
10105:	If iRet = 5 Then Resume Next
10110:	fGetDePara = ""
10115:	Resume Trata_Fim
	End Function

    ''' <summary>
    ''' Every box first takes pTipo, then a fixed set is forced locked, so with False only boxes
    ''' 4-6, 9, 10, 20-22, 25-27, 29-31 and 37-39 become editable. The picklist-filled boxes stay
    ''' locked and change only through the enabled cmdPLst buttons.
    ''' </summary>
    Private Sub sBloqueiaCampos(ByRef pTipo As Boolean)
        Dim i As Short

        With Me
            For i = 0 To 39
                TxCampo(i).Locked = pTipo
            Next
            cmdPLst(0).Enabled = Not pTipo
            cmdPLst(1).Enabled = Not pTipo
            cmdPLst(2).Enabled = Not pTipo
            cmdPLst(3).Enabled = Not pTipo
            cmdPLst(4).Enabled = Not pTipo
            cmdPLst(5).Enabled = Not pTipo
            cmdPLst(6).Enabled = Not pTipo

            TxCampo(0).Locked = True
            TxCampo(1).Locked = True
            TxCampo(2).Locked = True
            TxCampo(3).Locked = True

            TxCampo(7).Locked = True
            TxCampo(8).Locked = True

            TxCampo(11).Locked = True
            TxCampo(12).Locked = True
            TxCampo(13).Locked = True

            TxCampo(14).Locked = True
            TxCampo(15).Locked = True
            TxCampo(16).Locked = True
            TxCampo(17).Locked = True

            TxCampo(18).Locked = True
            TxCampo(19).Locked = True

            TxCampo(23).Locked = True
            TxCampo(24).Locked = True

            TxCampo(28).Locked = True
            TxCampo(32).Locked = True
            TxCampo(33).Locked = True
            TxCampo(34).Locked = True
            TxCampo(35).Locked = True
            TxCampo(36).Locked = True
        End With
    End Sub

    ''' <summary>
    ''' Limits follow the box order used by GridHeader_Click; 0 leaves description boxes 32 to 35
    ''' without a length limit.
    ''' </summary>
    Public Sub sDefineTamCampo()

        With Me
            .TxCampo(0).MaxLength = 10
            .TxCampo(1).MaxLength = 8
            .TxCampo(2).MaxLength = 3
            .TxCampo(3).MaxLength = 70
            .TxCampo(4).MaxLength = 4
            .TxCampo(5).MaxLength = 70
            .TxCampo(6).MaxLength = 30
            .TxCampo(7).MaxLength = 4
            .TxCampo(8).MaxLength = 70
            .TxCampo(9).MaxLength = 17
            .TxCampo(10).MaxLength = 30
            .TxCampo(11).MaxLength = 7
            .TxCampo(12).MaxLength = 4
            .TxCampo(13).MaxLength = 50
            .TxCampo(14).MaxLength = 2
            .TxCampo(15).MaxLength = 2
            .TxCampo(16).MaxLength = 50
            .TxCampo(17).MaxLength = 2
            .TxCampo(18).MaxLength = 4
            .TxCampo(19).MaxLength = 30
            .TxCampo(20).MaxLength = 2
            .TxCampo(21).MaxLength = 1
            .TxCampo(22).MaxLength = 1
            .TxCampo(23).MaxLength = 10
            .TxCampo(24).MaxLength = 50
            .TxCampo(25).MaxLength = 10
            .TxCampo(26).MaxLength = 10
            .TxCampo(27).MaxLength = 50
            .TxCampo(28).MaxLength = 2
            .TxCampo(29).MaxLength = 17
            .TxCampo(30).MaxLength = 2000
            .TxCampo(31).MaxLength = 10
            .TxCampo(32).MaxLength = 0
            .TxCampo(33).MaxLength = 0
            .TxCampo(34).MaxLength = 0
            .TxCampo(35).MaxLength = 0
            .TxCampo(36).MaxLength = 17
            .TxCampo(37).MaxLength = 1
            .TxCampo(38).MaxLength = 9
            .TxCampo(39).MaxLength = 9
        End With

    End Sub

    ''' <summary>
    ''' Clears all 40 boxes, the same range filled by GridHeader_Click.
    ''' </summary>
    Private Sub sLimpaCampos()
        Dim I As Short

        With Me
            For I = 0 To 39
                TxCampo(I).Text = ""
            Next
        End With
    End Sub
End Class
