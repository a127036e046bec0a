' Windows form for maintaining payment types. The left grid lists every record, and clicking a row
' fills the detail tabs from the database. A second grid shows which payroll sheets are linked to
' the selected type, and double-clicking a row toggles that link straight away. The flag lfLoading
' is raised while code fills controls, so the click handlers do not treat those changes as user
' edits. lfModoEdicao records the edit state, and the lookup control PL1 is set up for each code
' field before it is shown.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Partial Friend Class f77CadEspeciePagto
	Inherits VB6Form
#Region "Métodos"
	
	''' <summary>
	''' Rebuilds the linked-sheet grid for the type in txCodEspecie. It reads every sheet returned
	''' by BuscaVincFolha and puts a check picture in column 2 when the row's CodEspecie matches the
	''' current code.
	''' </summary>
	Private Sub sMontaGridVincFolhas()
		
		On Error GoTo L1
		
		' The hourglass and loading flag are cleared at L0, which is reached on both the normal
		' path and the error path.
		MousePointer = VBRUN.MousePointerConstants.vbHourglass
		lfLoading = True
		' Clear wipes the header row as well, so the header has to be rewritten right after it.
		grFolha.Clear()
		Call sMontaCabecVincFolha()
		
		Dim iRows As Short
		Dim iCodos As Short
        With oEspPagFol
            ' The company code is fixed at "000" for every call to oEspPagFol and oEspPag in this
            ' form.
            .CodEmpresa = "000"
            .BuscaVincFolha(txCodEspecie.Text)
            ' Row 0 is the fixed header, so data starts at row 1.
            iRows = 1
            iCodos = 0
            ' The cursor advances with LeProximo until Retorno turns nonzero, so an empty result
            ' leaves only the header.
            While .Retorno = 0
                grFolha.Row = iRows
                grFolha.Col = 0
                grFolha.ColAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                grFolha.Text = .CodFolha
                grFolha.Col = 1
                grFolha.ColAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                grFolha.Text = .NomeFolha
                grFolha.Col = 2
                grFolha.ColAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                ' A sheet counts as linked only when the code it returned equals the type being
                ' shown; any other sheet gets an empty picture.
                If .CodEspecie = txCodEspecie.Text Then
                    grFolha.CellPicture = picOK.Picture
                    iCodos = iCodos + 1
                Else
                    grFolha.CellPicture = VB6Methods.LoadPicture6()
                End If
                iRows = iRows + 1
                ' The grid grows one row at a time so the next write always has a row. For
                ' example, with Rows = 10, once row 9 is written iRows becomes 10, which is
                ' greater than 9, so Rows is set to 11.
                If iRows > grFolha.Rows - 1 Then
                    grFolha.Rows = iRows + 1
                End If
                .LeProximo()
            End While
        End With
		
L0: 
        lfLoading = False
        MousePointer = VBRUN.MousePointerConstants.vbDefault
		
		Exit Sub
		
' Shows the error, then resumes at L0 so the loading flag and the cursor are still reset.
L1: 
        Dim iResp As Short = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Exibição da Tela", 0)
		Resume L0
		
	End Sub
	
	''' <summary>
	''' Loads one payment type by the code in txCodEspecie and copies its fields into the controls.
	''' If nothing is found, the form is cleared instead. The sheet grid is rebuilt in both cases.
	''' </summary>
	Private Sub sMostraTela()
		
		' With Resume Next, a failing line is skipped and the remaining fields are still filled.
		On Error Resume Next
        With oEspPag
            .CodEmpresa = "000"
            .CodEspecie = txCodEspecie.Text
            ' TotalSet False asks MontaSet for the single record matching CodEspecie, while
            ' sMostraGrid sets it to True to read all records.
            .TotalSet = False
            .MontaSet()
            If .Retorno = 0 Then
                lfLoading = True
                txCodEspecie.Text = .CodEspecie
                txDenominacao.Text = .Denominacao
                chkDesabilitada.Value = CType(.Habilitado, VBRUN.CheckBoxConstants)
                opAnexarArqDoc(.IdAnexoSimNaoDoc).Value = True
                ' When GeracaoTitulo is 0, the supplier and its lookup button (PL1 index 0) are
                ' blanked and disabled. The header frame is enabled and its option comes from
                ' GeraHeader values 0 to 3.
                If .GeracaoTitulo = 0 Then
                    opGerTitulo(0).Value = True
                    txCodFornecedor.Text = ""
                    lblFornecedor.Caption = ""
                    cmdPLst(0).Enabled = False
                    frGerTituloHeader.Enabled = True
                    If .GeraHeader = 0 Then 'Externo Rateio no CAP/Fin
                        opGerTituloHeader(0).Value = True
                    ElseIf .GeraHeader = 1 Then 'Interno no CAP/Fin
                        opGerTituloHeader(1).Value = True
                    ElseIf .GeraHeader = 2 Then 'Externo Rateio no CCusto
                        opGerTituloHeader(2).Value = True
                    ElseIf .GeraHeader = 3 Then 'Externo Rateio no PROJETO
                        opGerTituloHeader(3).Value = True
                    End If
                    frGerTituloHeaderGlobal.Enabled = False
                    opGerTituloHeaderGlobal(0).Value = False
                    opGerTituloHeaderGlobal(1).Value = False
                Else 'gera titulo via CAP/header
                    opGerTitulo(1).Value = True
                    If .GeracaoTitulo = 1 Then 'baixa com titulo a pagamento a fornecedor
                        opGerTituloHeaderGlobal(0).Value = True
                    Else
                        opGerTituloHeaderGlobal(1).Value = True
                    End If
                    frGerTituloHeaderGlobal.Enabled = True
                    txCodFornecedor.Text = .CodFornecedor
                    cmdPLst(0).Enabled = True
                    frGerTituloHeader.Enabled = False
                    opGerTituloHeader(0).Value = False
                    opGerTituloHeader(1).Value = False
                    opGerTituloHeader(2).Value = False
                End If
                chkEmailAprov.Value = CType(.EmailpAprovador, VBRUN.CheckBoxConstants)
                chkEmailUsr.Value = CType(.EmailpUsrHumanus, VBRUN.CheckBoxConstants)
                txCodAutorizador.Text = .CodAutPagto
                txNroSeqTitulo.Text = .InicNroSeqTitulo
                txCodFormaPagto.Text = .CodFormaPagto
                txSiglaAreaGeradora.Text = .CodSiglaAreaGeradora
                txSiglaPagamento.Text = .CodSiglaPagto
                txSeriePagamento.Text = .CodSeriePagto
                txNatDespesa.Text = .CodNatDespesa
                txCodMoeda.Text = .CodMoeda
                txCodStatus.Text = .CodStatusPagto
                chkUtilizaCalendario.Value = CType(.UtilizaCalendario, VBRUN.CheckBoxConstants)
                ' Values 0, 1 and 2 map to the option with the same index; any other value falls
                ' through to option 3.
                If .FloutDtTitulo = 0 Then
                    opDtPagamento(0).Value = True
                ElseIf .FloutDtTitulo = 1 Then 
                    opDtPagamento(1).Value = True
                ElseIf .FloutDtTitulo = 2 Then 
                    opDtPagamento(2).Value = True
                Else 
                    opDtPagamento(3).Value = True
                End If
                txDiasFlout.Text = CStr(.NroDiasFlout)
                ' Only 0 selects the first sign option; any nonzero value selects the second.
                If .SinalFlout = 0 Then
                    opSinalFlout(0).Value = True
                Else
                    opSinalFlout(1).Value = True
                End If
                If .PagtoTitulo = 0 Then
                    opPagTitulo(0).Value = True
                Else
                    opPagTitulo(1).Value = True
                End If
                txCodPlanoContas.Text = .CodPlanoContas
                txContaMestra.Text = .CodContaEstruturaMestra
                ' Each description label is looked up from the code just placed in its text box,
                ' using the same table name that cmdPlst_Click gives PL1. The currency lookup
                ' alone passes 2 as the first argument.
                lblFornecedor.Caption = oModObj.CR_f77GetDescrFinanc(1, "FIN_FORNECFIN", txCodFornecedor.Text)
                lblAutorizador.Caption = oModObj.CR_f77GetDescrFinanc(1, "FIN_AUTPAGTIT", txCodAutorizador.Text)
                lblFormaPagamento.Caption = oModObj.CR_f77GetDescrFinanc(1, "FIN_FORMAPAGTIT", txCodFormaPagto.Text)
                lblSiglaAreaGeradora.Caption = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", txSiglaAreaGeradora.Text)
                lblSiglaPagamento.Caption = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", txSiglaPagamento.Text)
                lblSeriePagamento.Caption = oModObj.CR_f77GetDescrFinanc(1, "FIN_SERIEPAGTO", txSeriePagamento.Text)
                lblNatDespesa.Caption = oModObj.CR_f77GetDescrFinanc(1, "FIN_NATDESPESA", txNatDespesa.Text)
                lblMoeda.Caption = oModObj.CR_f77GetDescrFinanc(2, "INDIC_ECONOMICO", txCodMoeda.Text)
                lblStatus.Caption = oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", txCodStatus.Text)
                sBuscaContaMestra()
                lblPlanoContas.Caption = oModObj.CR_fGetNomePlContas(P_EmpPlnContbl, txCodPlanoContas.Text)
                SSTab1.TabEnabled(3) = True
            Else
                ' sLimpaTela also disables the tabs and the delete and log buttons.
                Call sLimpaTela()
            End If
            ' Runs whether or not the record was found, so the sheet grid always matches the
            ' current code.
            sMontaGridVincFolhas()
        End With
		
		' The code is locked once a record is shown, and delete and log are enabled for it.
		txCodEspecie.Enabled = False
        CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir, CRToolBar80.crEnumTBBotaoStatus.tpStatusEnabled)
        CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.tpBotCadLog, CRToolBar80.crEnumTBBotaoStatus.tpStatusEnabled)
		lfLoading = False
		SSTab1.Tab = 0
		
	End Sub
	
	''' <summary>
	''' Resets every detail control to its default and empties the sheet grid. It disables the tabs
	''' and the delete and log buttons, which grEspPg_Click re-enables for a chosen row. Raising
	''' lfLoading keeps these changes from counting as edits.
	''' </summary>
	Private Sub sLimpaTela()
		
		lfLoading = True
		opAnexarArqDoc(0).Value = True
		txCodEspecie.Text = ""
		txDenominacao.Text = ""
		chkDesabilitada.Value = CType(0, VBRUN.CheckBoxConstants)
		opGerTitulo(0).Value = True
		txCodFornecedor.Text = ""
		lblFornecedor.Caption = ""
		chkEmailAprov.Value = CType(0, VBRUN.CheckBoxConstants)
		chkEmailUsr.Value = CType(0, VBRUN.CheckBoxConstants)
		txCodAutorizador.Text = ""
		lblAutorizador.Caption = ""
		txNroSeqTitulo.Text = ""
		txCodFormaPagto.Text = ""
		lblFormaPagamento.Caption = ""
		txSiglaAreaGeradora.Text = ""
		lblSiglaAreaGeradora.Caption = ""
		txSiglaPagamento.Text = ""
		lblSiglaPagamento.Caption = ""
		txSeriePagamento.Text = ""
		lblSeriePagamento.Caption = ""
		txNatDespesa.Text = ""
		lblNatDespesa.Caption = ""
		txCodMoeda.Text = ""
		lblMoeda.Caption = ""
		txCodStatus.Text = ""
		lblStatus.Caption = ""
		opDtPagamento(0).Value = True
		txDiasFlout.Text = ""
		opSinalFlout(0).Value = True
		opPagTitulo(0).Value = True
		txCodPlanoContas.Text = ""
		lblPlanoContas.Caption = ""
		txContaMestra.Text = ""
		lblContaMestra.Caption = ""
		lblAbrangencia.Caption = ""
		lblNatureza.Caption = ""
		ckIdCaracFuncTipoSalar.Value = CType(0, VBRUN.CheckBoxConstants)
		ckIdCaracFuncTipoPessoa.Value = CType(0, VBRUN.CheckBoxConstants)
		ckIdCaracFuncCodReceb.Value = CType(0, VBRUN.CheckBoxConstants)
		ckIdCaracFuncCodMaoObra.Value = CType(0, VBRUN.CheckBoxConstants)
		opGerTituloHeader(0).Value = True
		frGerTituloHeader.Enabled = True
		opGerTituloHeader(0).Value = True
		opGerTituloHeaderGlobal(0).Value = False
		opGerTituloHeaderGlobal(1).Value = False
		frGerTituloHeaderGlobal.Enabled = False
		chkUtilizaCalendario.Value = CType(0, VBRUN.CheckBoxConstants)
		grFolha.Clear()
		Call sMontaCabecVincFolha()
		SSTab1.Tab = 0
		' The tabs stay disabled until a row is chosen in grEspPg.
		SSTab1.Enabled = False
        CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir, CRToolBar80.crEnumTBBotaoStatus.tpStatusDisabled)
        CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.tpBotCadLog, CRToolBar80.crEnumTBBotaoStatus.tpStatusDisabled)
		lfLoading = False
		
	End Sub
	
	''' <summary>
	''' Writes the three column titles into header row 0 of the main grid. It has to run after every
	''' Clear.
	''' </summary>
	Private Sub sMontaCabec()
		
        With grEspPg
            .Row = 0
            .Col = 0
            .Text = "Código"
            .Col = 1
            .Text = "Espécie de Pagamento"
            .Col = 2
            .Text = "Habilitado"
        End With
		
	End Sub
#End Region
#Region "Eventos de Componentes"
	Private Sub chkDesabilitada_Click() Handles chkDesabilitada.Click
		
		' Clicks caused by code while lfLoading is True are ignored.
		If lfLoading = False Then
			' A mode of 1 is kept, and any other mode becomes 2, so a change never overwrites mode
			' 1.
			If lfModoEdicao <> 1 Then
				lfModoEdicao = 2
			End If
			Call sSetBotoesEdit(True)
		End If
		
	End Sub
	
	Private Sub chkEmailAprov_Click() Handles chkEmailAprov.Click
		
		If lfLoading = False Then
			If lfModoEdicao <> 1 Then
				lfModoEdicao = 2
			End If
			Call sSetBotoesEdit(True)
		End If
		
	End Sub
	
	Private Sub chkEmailUsr_Click() Handles chkEmailUsr.Click
		
		If lfLoading = False Then
			If lfModoEdicao <> 1 Then
				lfModoEdicao = 2
			End If
			Call sSetBotoesEdit(True)
		End If
		
	End Sub
	
	Private Sub chkUtilizaCalendario_Click() Handles chkUtilizaCalendario.Click
		
		If lfLoading = False Then
			If lfModoEdicao <> 1 Then
				lfModoEdicao = 2
			End If
			Call sSetBotoesEdit(True)
		End If
		
	End Sub
	
	''' <summary>
	''' Configures the lookup PL1 for the field picked by Index and opens it. Sql holds the table
	''' name plus an optional WHERE clause, and the two ordering strings let the lookup sort by code
	''' or by name. Index values outside 0 to 10 still open PL1 with only the connection and index
	''' set.
	''' </summary>
	Private Sub cmdPlst_Click(ByRef Index As Short)
		
		Dim sSql As String = ""
		MousePointer = VBRUN.MousePointerConstants.vbHourglass
		PL1.DBClasse = HSIS.BDClasse
		PL1.DBConexao = HSIS.BDConexao
		PL1.Indice = Index
		Select Case Index
			
			Case 0 'Fornecedor
				PL1.Tipo = 0
				PL1.Titulo = "Fornecedores"
				PL1.Campo1 = "Codigo"
				PL1.Campo2 = "Denominacao"
				' Only rows whose Habilitado is 0 or null are offered, which matches the grid
				' showing "Sim" for Habilitado = 0.
				sSql = "FIN_FORNECFIN" & " " & "WHERE" & " " & "(Habilitado = 0 OR Habilitado is Null)"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY Codigo ASC"
				PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
				
			Case 1 'Autorizador
				PL1.Tipo = 0
				PL1.Titulo = "Autorizadores"
				PL1.Campo1 = "Codigo"
				PL1.Campo2 = "Denominacao"
				sSql = "FIN_AUTPAGTIT" & " " & "WHERE" & " " & "(Habilitado = 0 OR Habilitado is Null)"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY Codigo ASC"
				PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
				
			Case 2 'Forma de Pagamento
				PL1.Tipo = 0
				PL1.Titulo = "Formas de Pagamento"
				PL1.Campo1 = "Codigo"
				PL1.Campo2 = "Denominacao"
				sSql = "FIN_FORMAPAGTIT" & " " & "WHERE" & " " & "(Habilitado = 0 OR Habilitado is Null)"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY Codigo ASC"
				PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
				
			Case 3 'Sigla Área Geradora
				PL1.Tipo = 0
				PL1.Titulo = "Siglas Áreas Geradoras"
				PL1.Campo1 = "Codigo"
				PL1.Campo2 = "Denominacao"
				sSql = "FIN_SIGLAREAGER" & " " & "WHERE" & " " & "(Habilitado = 0 OR Habilitado is Null)"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY Codigo ASC"
				PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
				
			Case 4 'Sigla Pagamento
				PL1.Tipo = 0
				PL1.Titulo = "Siglas de Pagamentos"
				PL1.Campo1 = "Codigo"
				PL1.Campo2 = "Denominacao"
				sSql = "FIN_SIGLPAGTIT" & " " & "WHERE" & " " & "(Habilitado = 0 OR Habilitado is Null)"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY Codigo ASC"
				PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
				
			Case 5 'Série Pagamento
				PL1.Tipo = 0
				PL1.Titulo = "Séries de Pagamentos"
				PL1.Campo1 = "Codigo"
				PL1.Campo2 = "Denominacao"
				sSql = "FIN_SERIEPAGTO" & " " & "WHERE" & " " & "(Habilitado = 0 OR Habilitado is Null)"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY Codigo ASC"
				PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
				
			Case 6 'Natureza da Despesa
				PL1.Tipo = 0
				PL1.Titulo = "Natureza das Despesas"
				PL1.Campo1 = "Codigo"
				PL1.Campo2 = "Denominacao"
				sSql = "FIN_NATDESPESA" & " " & "WHERE" & " " & "(Habilitado = 0 OR Habilitado is Null)"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY Codigo ASC"
				PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
				
			Case 7 'Moeda
				PL1.Tipo = 0
				PL1.Titulo = "Moedas"
				PL1.Campo1 = "iecCodIndicEconomico"
				PL1.Campo2 = "iecDenominacao"
				sSql = "INDIC_ECONOMICO"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY iecCodIndicEconomico ASC"
				PL1.SqlOrdAlfa = "ORDER BY iecDenominacao ASC"
				
			Case 8 'Plano de Contas
				PL1.Tipo = 0
				PL1.Titulo = "Planos de Contas"
				PL1.Campo1 = "tplCodPlanoContas"
				PL1.Campo2 = "tplDenominacao"
				' Quotes in the company code are doubled before it is placed inside the SQL string
				' literal.
				PL1.Sql = "TIPO_PLANO" & " " & "WHERE tplCodEmpresa='" & Replace(P_EmpPlnContbl, "'", "''") & "' AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
				PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
				PL1.SqlOrdAlfa = "ORDER BY tplDenominacao ASC"
				
			Case 9 'Conta Mestra
				PL1.Tipo = 0
				PL1.Titulo = "Contas Mestras"
				PL1.Campo1 = "cstCodContaEstrutMestra"
				PL1.Campo2 = "cstDenominacao"
				' Master accounts are filtered by the company and by the chart code currently
				' typed in txCodPlanoContas, so that field should be filled first.
				sSql = "CONTA_ESTRUTURA" & " " & "WHERE cstCodEmpresa='" & Replace(P_EmpPlnContbl, "'", "''") & "'"
				sSql = sSql & " AND cstCodPlanoContas='" & Replace(txCodPlanoContas.Text, "'", "''") & "'"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY cstCodContaEstrutMestra ASC"
				PL1.SqlOrdAlfa = "ORDER BY cstDenominacao ASC"
				
			Case 10 'Status de Pagamento
				PL1.Tipo = 0
				PL1.Titulo = "Status do Pagamento"
				PL1.Campo1 = "Codigo"
				PL1.Campo2 = "Denominacao"
				sSql = "FIN_STATUSTIT" & " " & "WHERE" & " " & "(Habilitado = 0 OR Habilitado is Null)"
				PL1.Sql = sSql
				PL1.SqlOrdCod = "ORDER BY Codigo ASC"
				PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
				
		End Select
		PL1.Ativa()
		
	End Sub
#End Region
#Region "Eventos de Formulário"
	''' <summary>
	''' Wires the data objects to the shared connection, blanks the description labels and fills
	''' vtAbrang. It sizes both grids, then loads the main list. Resume Next lets the form open even
	''' if one of these steps fails.
	''' </summary>
	Private Sub Form_Load() Handles MyBase.Load
		Call setaHelpContextID(Me)
		
		On Error Resume Next
		
		Left = 45
		Top = 45
		
		lsUsrPrivInd = PE_Priv.EspPagto
		Call CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
		Call CRTBAR1.CR_SetBarra("1222202")
		
        oEspPag.BDConexao = HSIS.BDConexao
        oEspPag.BDClasse = HSIS.BDClasse
		
        oEspPagFol.BDConexao = HSIS.BDConexao
        oEspPagFol.BDClasse = HSIS.BDClasse
		oCtaEstr.BD = HSIS.BDConexao
		oCtaEstr.TipoBanco = HSIS.BDClasse
		
		lblFornecedor.Caption = ""
		lblAutorizador.Caption = ""
		lblFormaPagamento.Caption = ""
		lblSiglaAreaGeradora.Caption = ""
		lblSiglaPagamento.Caption = ""
		lblSeriePagamento.Caption = ""
		lblNatDespesa.Caption = ""
		lblMoeda.Caption = ""
		lblPlanoContas.Caption = ""
		lblContaMestra.Caption = ""
		lblAbrangencia.Caption = ""
		lblNatureza.Caption = ""
		lblStatus.Caption = ""
		
		' The array is sized to 50, but only indexes 1 to 26 get text; index 0 and 27 to 50 stay
		' empty.
		ReDim vtAbrang(50)
		vtAbrang(1) = "Global com Geração de Registros por Centro de Custo"
		vtAbrang(2) = "Global com Geração de Registros por Empresa"
		vtAbrang(3) = "Empresa com Geração de Registros por Centro de Custo"
		vtAbrang(4) = "Empresa com Geração de Registros por Empresa"
		vtAbrang(5) = "Filial com Geração de Registros por Centro de Custo"
		vtAbrang(6) = "Filial com Geração de Registros por Filial"
		vtAbrang(7) = "Centro de Custo"
		vtAbrang(8) = "Global com Geração de Registros por Filial"
		vtAbrang(9) = "Global com Geração de Registros por Filial e Centro de Custo"
		vtAbrang(10) = "Global com Geração de Registros por C.Custo e M.D.O."
		vtAbrang(11) = "Global com Geração de Registros por Empresa e M.D.O."
		vtAbrang(12) = "Empresa com Geração de Registros por C.Custo e M.D.O."
		vtAbrang(13) = "Empresa com Geração de Registros por Empresa e M.D.O."
		vtAbrang(14) = "Global com Geração de Registros por Centro de Resultado"
		vtAbrang(15) = "Empresa com Geração de Registros por Centro de Resultado"
        vtAbrang(16) = "Filial com Geração de Registros por Centro de Resultado"
        vtAbrang(17) = "Global com Geração de Registros por Colaborador"
        vtAbrang(18) = "Empresa com Geração de Registros por Colaborador"
		vtAbrang(19) = "Empresa com Geração de Registros por Filial/Projeto/Colab."
		vtAbrang(20) = "Filial/Projeto"
		vtAbrang(21) = "Global com Geração de Registros por Filial/CentroCusto/M.D.O./TProjeto/Atividade"
		vtAbrang(22) = "Global com Geração de Registros por Projetos"
		vtAbrang(23) = "Global com Geração de Registros por C.Custos e Projetos"
		vtAbrang(24) = "Global com Geração de Registros por Filial/CentroCusto/M.D.O."
		vtAbrang(25) = "Global com Geração de Registros por Filial/CentroCusto/M.D.O. (Conta p/M.D.O.)"
		vtAbrang(26) = "Global com Geração de Registros por Filial/CentroCusto/M.D.O./Projeto/Atividade (Conta p/M.D.O.)"
		
		With grEspPg
			.Cols = 3
			' The row count is the grid height divided by 235 and converted to an integer by the
			' implicit conversion. For example, a height of 2350 gives 10 rows.
			.Rows = grEspPg.Height / 235
			.FixedAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
			.FixedAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
			.FixedAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
			.ColWidth(0) = 800
			.ColWidth(1) = 4040
			.ColWidth(2) = 1200
			Call sMontaCabec()
		End With
		
		With grFolha
			.Rows = grFolha.Height / 235
			.Cols = 3
			.ColWidth(0) = 800
			.ColWidth(1) = 5035
			.ColWidth(2) = 800
			.FixedAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
			.FixedAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
			.FixedAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
			
			Call sMontaCabecVincFolha()
			.Row = 0
			.Col = 0
			.Text = "Código"
			.Col = 1
			.Text = "Denominação da Folha"
			.Col = 2
			.Text = "Vínculo"
			
		End With
		
		' Edit buttons start disabled, and the list is filled before the user can click it.
		Call sSetBotoesEdit(False)
		Call sMostraGrid()
		Exit Sub
		
	End Sub
	
	Private Sub Form_Unload(ByRef Cancel As Short) Handles Me.Unload
		
		On Error Resume Next
		
		MousePointer = VBRUN.MousePointerConstants.vbHourglass
		MousePointer = VBRUN.MousePointerConstants.vbDefault
		
	End Sub
#End Region
#Region "Eventos de Grid"
	''' <summary>
	''' Clears the form and resets the edit mode, then reads the clicked row. A non-blank code is
	''' copied to the text box and labels, the whole row is selected and the full record is reloaded
	''' through sMostraTela.
	''' </summary>
	Private Sub grEspPg_Click() Handles grEspPg.Click
		On Error Resume Next
		
		SSTab1.Tab = 0
		Call sLimpaTela()
		Call sSetBotoesEdit(False)
		lfModoEdicao = 0
		
		With grEspPg
			.Col = 0
			' A click on an empty row leaves the form cleared and empties CT_CodEspecie.
			If Trim(.Text) = "" Then
				lblCodEspecie.Caption = ""
				lblDenomEspecie.Caption = ""
				CT_CodEspecie = ""
			Else
				lfLoading = True
				txCodEspecie.Text = .Text
				CT_CodEspecie = txCodEspecie.Text
				lblCodEspecie.Caption = .Text
				.Col = 1
				txDenominacao.Text = .Text
				lblDenomEspecie.Caption = .Text
				lfLoading = False
				SSTab1.Enabled = True
				SSTab1.TabEnabled(3) = True
				.Col = 0
				' Setting Col to 0 and ColSel to the last column highlights the whole clicked row.
				.ColSel = .Cols - 1
				' Only the code and name come from the grid; every other field is read again from
				' the database.
				Call sMostraTela()
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Fills the main grid with every payment type. It uses the same cursor pattern and
	''' one-row-at-a-time growth as sMontaGridVincFolhas.
	''' </summary>
	Private Sub sMostraGrid()
		
		On Error GoTo TrataErro
		
		MousePointer = VBRUN.MousePointerConstants.vbHourglass
		grEspPg.Clear()
		Call sMontaCabec()
        
        With oEspPag
            .CodEmpresa = "000"
            .TotalSet = True
            .MontaSet()
            ' If the first read fails, the grid keeps only its header.
            If .Retorno <> 0 Then
                MousePointer = VBRUN.MousePointerConstants.vbDefault
                Exit Sub
            End If
            Dim iRows As Short = 1
            While .Retorno = 0
                grEspPg.Row = iRows
                grEspPg.Col = 0
                grEspPg.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                grEspPg.Text = .CodEspecie
                grEspPg.Col = 1
                grEspPg.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                grEspPg.Text = .Denominacao
                grEspPg.Col = 2
                grEspPg.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                ' Habilitado = 0 is shown as "Sim" and any other value as "Não".
                If (.Habilitado = 0) Then
                    grEspPg.Text = "Sim"
                Else
                    grEspPg.Text = "Não"
                End If
                iRows = iRows + 1
                If iRows > grEspPg.Rows - 1 Then
                    grEspPg.Rows = iRows + 1
                End If
                .LeProximo()
            End While
        End With
		MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
TrataErro: 
        ' When the handler returns vbIgnore, execution continues at the line after the one that
        ' failed. Otherwise the cursor is restored and the method ends with the grid partly
        ' filled.
        Dim iRetorno As Short = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Mostra Grid")
		If iRetorno = vbIgnore Then
			Resume Next
		End If
		MousePointer = VBRUN.MousePointerConstants.vbDefault
		
	End Sub
#End Region
#Region "Evento Grid Folhas"
	''' <summary>
	''' Toggles the link between the current payment type and the sheet in the double-clicked row.
	''' The check picture is switched first, then the change is saved and an audit entry is written
	''' with the type code, sheet code and sheet name.
	''' </summary>
	Private Sub grFolha_DblClick() Handles grFolha.DblClick
        
		Dim sCodFol As String = ""
		Dim sDenomFol As String = ""
		
		With grFolha
			.Col = 0
			' A blank code cell means an empty row, so nothing is changed.
			If .Text = "" Then Exit Sub
			sCodFol = .Text
			.Col = 1
			sDenomFol = .Text
			.Col = 2
			.Col = 0
			.ColSel = .Cols - 1
			.Col = 2
			MousePointer = VBRUN.MousePointerConstants.vbHourglass
			' Is compares object references, so a cell counts as linked only when it holds the
			' very picture object from picOK.
			If .CellPicture Is picOK.Picture Then
				.CellPicture = VB6Methods.LoadPicture6()
                oEspPagFol.CodEmpresa = "000"
                ' A last argument of 0 goes with removing the link and the "Exclui" audit entry,
                ' and 1 goes with adding it and "Inclui".
                oEspPagFol.ProcessaVincFolha(txCodEspecie.Text, sCodFol, 0)
				Call oAudit.CR_Registra("Financeiro-Espécie de Pagamento/Folha/Exclui: " & txCodEspecie.Text & "-" & sCodFol & "-" & sDenomFol)
			Else
				.CellPicture = picOK.Picture
                oEspPagFol.CodEmpresa = "000"
                oEspPagFol.ProcessaVincFolha(txCodEspecie.Text, sCodFol, 1)
				Call oAudit.CR_Registra("Financeiro-Espécie de Pagamento/Folha/Inclui: " & txCodEspecie.Text & "-" & sCodFol & "-" & sDenomFol)
			End If
			MousePointer = VBRUN.MousePointerConstants.vbDefault
			.Col = 0
		End With
		
	End Sub
#End Region
#Region "Eventos de Option"
	''' <summary>
	''' Follows the same edit-marking rule as the check box handlers: changes are ignored while
	''' loading, and mode 1 is preserved.
	''' </summary>
	Private Sub opAnexarArqDoc_Click(ByRef Index As Short)
		
		If lfLoading = False Then
			If lfModoEdicao <> 1 Then
				lfModoEdicao = 2
			End If
			Call sSetBotoesEdit(True)
		End If
		
	End Sub
	
	''' <summary>
	''' Follows the same edit-marking rule for the payment-date options.
	''' </summary>
	Private Sub opDtPagamento_Click(ByRef Index As Short)
		
		If lfLoading = False Then
			If lfModoEdicao <> 1 Then
				lfModoEdicao = 2
			End If
			Call sSetBotoesEdit(True)
		End If
		
	End Sub
#End Region
End Class
