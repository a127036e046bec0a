' Lists financial movement headers for a competence period, shows the fields of the chosen header
' and lets picklists change some of them. Form_Load gives oMovHeader and oMovDetalhe the session
' connection, reads a flag parameter, builds the 39-column GridHeader headings and locks the edit
' fields. A six-character competence in MskCompet fills CbLista with generation date, time and
' payment species through a query. Clicking a row loads that header through oMovHeader.MontaSet
' into the TxCampo boxes. A double-click does the same and then unlocks the fields. PL1 fills or
' clears TxCampo pairs and sets idAltStatus whenever the title status picklist fires.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Imports CRLib80
Imports CTLib
Imports CR77Lib
Imports CR77LibFin
Imports CR77LibLogin
Imports CR77LibView

Partial Friend Class f77MovimentoFinHeaderNew
	Inherits VB6Form
	
	''' <summary>
	''' Set True only when GridHeader_Click reaches the end of a successful load;
	''' GridHeader_DblClick reads it to decide whether to unlock the fields.
	''' </summary>
	Private bSelecaoOk As Boolean
	
	Private Sub Form_Load() Handles MyBase.Load
        Call CR77Lib.setaHelpContextID(Me)

        Dim sSQL As String = ""

        Me.Icon = CR77LibView.FMDI.Icon
        Me.Top = 45
        Me.Left = 45

        lsUsrPrivInd = PE_Priv.EdcIntegrFin

		' Starts False; only PL1_Change (status picklist) sets it True, and each new row click in
		' GridHeader_Click resets it.
		idAltStatus = False

        ' Both buttons start hidden and only the CustomID values below show them; any other value
        ' keeps both hidden, and cmdDePara appears only for CST0060, CST0214, CST0083 and CST0104.
        cmdExportacao.Visible = False
        cmdDePara.Visible = False

        Select Case CR77LibLogin.HSIS.CustomID
            Case "CST0036"
                cmdExportacao.Visible = True
            Case "CST0060"
                cmdExportacao.Visible = True
                cmdDePara.Visible = True
            Case "CST0121"
                cmdExportacao.Visible = True
            Case "CST0124"
                cmdExportacao.Visible = True
            Case "CST0214"
                cmdExportacao.Visible = True
                cmdDePara.Visible = True
            Case "CST0083"
                cmdExportacao.Visible = True
                cmdDePara.Visible = True
            Case "CST0104"
                cmdExportacao.Visible = True
                cmdDePara.Visible = True
        End Select

        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        ' The seven-character string is the toolbar state; GridHeader_Click later switches to
        ' "2122200" after a row loads and GridHeader_DblClick to "2211100" after unlocking.
        CRTBAR1.CR_SetBarra("2222200")
		
		' Both objects need the session connection before any MontaSet call, which
		' GridHeader_Click makes on each row click.
		With oMovHeader
			.BDConexao = CR77LibLogin.HSIS.BDConexao
			.BDClasse = CR77LibLogin.HSIS.BDClasse
		End With
		
		With oMovDetalhe
			.BDConexao = CR77LibLogin.HSIS.BDConexao
			.BDClasse = CR77LibLogin.HSIS.BDClasse
		End With

        sSQL = ""
        ' sSQL is filled by the call; only a trimmed value of "1" turns F_TrRubSubGrupo on, and
        ' any other value leaves it off.
        Call CR77Lib.oFAD.CR_fGetParamGEF(0, "", 0, 86, sSQL)
		
		If Trim(sSQL) = "1" Then
			F_TrRubSubGrupo = True
		Else
			F_TrRubSubGrupo = False
		End If
		
		With GridHeader
			.Clear()
			' The row count follows the control height, e.g. a height of 4600 gives 4600 / 230 =
			' 20 rows; rows with no data keep an empty column 0, which the click handlers test.
			.Rows = CInt(.Height / 230)
			' Columns 0 to 38 with headings in row 0; GridHeader_Click reads the keys by index (0
			' date, 1 time, 2 title, 4 species, 6 company, 8 branch), so the order must stay as
			' is.
			.Cols = 39
			.Row = 0
			.Col = 0
			.Text = "Data"
			.Col = 1
			.Text = "Hora"
			.Col = 2
			.Text = "Título"
			.Col = 3
			.Text = "Cód.Série"
			.Col = 4
			.Text = "Cód.Espécie"
			.Col = 5
			.Text = "Descr. Espécie"
			.Col = 6
			.Text = "Cód.Emp.Humanus"
			.Col = 7
			.Text = "Razão Social Emp. Humanus"
			.Col = 8
			.Text = "Cód.Filial Humanus"
			.Col = 9
			.Text = "Descr. Filial Humanus"
			.Col = 10
			.Text = "Emissão"
			.Col = 11
			.Text = "Vencimento"
			.Col = 12
			.Text = "Valor Título"
			.Col = 13
			.Text = "Cod.Emp.Ctbl./Fin."
			.Col = 14
			.Text = "Razão Social Ctbl./Fin."
			.Col = 15
			.Text = "Superv.Emp.Ctbl./Fin."
			.Col = 16
			.Text = "Cod.Filial Ctbl./Fin."
			.Col = 17
			.Text = "Superv.Filial Ctbl./Fin."
			.Col = 18
			.Text = "Competência"
			.Col = 19
			.Text = "Cód.Sigla Área"
			.Col = 20
			.Text = "Descr.Sigla Área"
			.Col = 21
			.Text = "Cód.Sigla Pagto."
			.Col = 22
			.Text = "Descr.Sigla Pagto."
			.Col = 23
			.Text = "Cód.Calendário"
			.Col = 24
			.Text = "Descr.Calendário"
			.Col = 25
			.Text = "Flout"
			.Col = 26
			.Text = "Flout (+ ou -)"
			.Col = 27
			.Text = "Flout (A ou P)"
			.Col = 28
			.Text = "Cód.Nat.Despesa"
			.Col = 29
			.Text = "Descr.Nat.Despesa"
			.Col = 30
			.Text = "Invoice"
			.Col = 31
			.Text = "Cód.Patr.Afetação"
			.Col = 32
			.Text = "Cód.Status Tit."
			.Col = 33
			.Text = "Descr.Status Tit."
			.Col = 34
			.Text = "Texto de Erro"
			.Col = 35
			.Text = "Data Sistema"
			.Col = 36
			.Text = "Anexa Doc.(0-Não 1-Sim)"
			.Col = 37
			.Text = "Seq. Processo"
			.Col = 38
			.Text = "Seq. Registro"
			
			' MSFlexGrid column widths are in twips.
			.set_ColWidth(0, 1000)
			.set_ColWidth(1, 1000)
			.set_ColWidth(2, 1000)
			.set_ColWidth(3, 1000)
			.set_ColWidth(4, 1000)
			.set_ColWidth(5, 2500)
			.set_ColWidth(6, 1600)
			.set_ColWidth(7, 2500)
			.set_ColWidth(8, 1500)
			.set_ColWidth(9, 2500)
			.set_ColWidth(10, 1000)
			.set_ColWidth(11, 1000)
			.set_ColWidth(12, 1500)
			.set_ColWidth(13, 1500)
			.set_ColWidth(14, 2500)
			.set_ColWidth(15, 1700)
			.set_ColWidth(16, 1500)
			.set_ColWidth(17, 1700)
			.set_ColWidth(18, 1100)
			.set_ColWidth(19, 1200)
			.set_ColWidth(20, 2000)
			.set_ColWidth(21, 1500)
			.set_ColWidth(22, 2000)
			.set_ColWidth(23, 1300)
			.set_ColWidth(24, 2000)
			.set_ColWidth(25, 600)
			.set_ColWidth(26, 1100)
			.set_ColWidth(27, 1100)
			.set_ColWidth(28, 1500)
			.set_ColWidth(29, 2000)
            .set_ColWidth(30, 1200) ' 18/11/2018 - Invoice 
            .set_ColWidth(31, 1700) ' Cód.Patr.Afetação
            .set_ColWidth(32, 1200) ' Cód.Status Tit.
            .set_ColWidth(33, 2000) ' Descr.Status Tit.
            .set_ColWidth(34, 2150) ' Texto de Erro
            .set_ColWidth(35, 1100) ' Data Sistema
            .set_ColWidth(36, 2000) ' Anexa Doc.(0-Não 1-Sim)
            .set_ColWidth(37, 1500) ' Seq. Processo
            .set_ColWidth(38, 1500) ' Seq. Registro

			' Centres the heading text of each of the 39 columns.
			.set_FixedAlignment(0, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(1, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(2, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(3, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(4, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(5, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(6, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(7, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(8, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(9, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(10, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(11, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(12, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(13, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(14, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(15, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(16, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(17, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(18, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(19, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(20, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(21, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(22, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(23, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(24, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(25, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(26, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(27, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(28, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(29, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(30, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(31, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(32, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(33, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(34, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(35, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(36, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(37, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(38, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        End With
		
		' Fields stay locked until GridHeader_DblClick loads a row and calls
		' sBloqueiaCampos(False).
		Call sBloqueiaCampos(True)
		Call sDefineTamCampo()
	End Sub
	
    ''' <summary>
    ''' Loads the header of the selected row into the TxCampo boxes; bSelecaoOk tells
    ''' GridHeader_DblClick whether this worked.
    ''' </summary>
    Private Sub GridHeader_Click() Handles GridHeader.Click
		On Error GoTo Trata_Erro
		' Cleared first so an early exit, failed MontaSet or error leaves the selection marked as
		' not loaded.
		bSelecaoOk = False
		
		With GridHeader
			' With Col at 0, .Text reads the date cell of the current row; an empty date marks a
			' filler row, which instead presses the toolbar's "all" button and loads nothing.
			.Col = 0
			
			If Trim(.Text) = "" Then
				Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.CRTBTodos)
				Exit Sub
			End If

			idAltStatus = False

			With oMovHeader
                ' Keys come from the selected row, except competence, which comes from MskCompet;
                ' the grid has no cell for it.
                .ID_DATA_GERACAO = GridHeader.get_TextMatrix(GridHeader.RowSel, 0)
                .ID_HORA_GERACAO = GridHeader.get_TextMatrix(GridHeader.RowSel, 1)
                .ID_EMP_CODIGO_HUMANUS = GridHeader.get_TextMatrix(GridHeader.RowSel, 6)
                .ID_FILIAL_CODIGO_HUMANUS = GridHeader.get_TextMatrix(GridHeader.RowSel, 8)
                .ID_COMPETENCIA = MskCompet.Text
                .ID_ESPECIE_PAGAMENTO = GridHeader.get_TextMatrix(GridHeader.RowSel, 4)
                .ID_TITULO = GridHeader.get_TextMatrix(GridHeader.RowSel, 2)

                ' Trimmed copies of the keys go into variables declared outside this method.
                sDataGer = Trim(.ID_DATA_GERACAO)
                sHora_Geracao = Trim(.ID_HORA_GERACAO)
                sFilial_Codigo_Humanus = Trim(.ID_FILIAL_CODIGO_HUMANUS)
                sCompetencia = Trim(.ID_COMPETENCIA)
                sEspecie_Pagamento = Trim(.ID_ESPECIE_PAGAMENTO)
                sTitulo = Trim(.ID_TITULO)

                ' On a nonzero Retorno the handler exits with the boxes, toolbar and bSelecaoOk
                ' left unchanged, so GridHeader_DblClick will not unlock the fields.
                Call .MontaSet()

                If .Retorno <> 0 Then Exit Sub

                ' TxCampo indexes do not match grid columns, e.g. the title goes to TxCampo(16)
                ' but comes from grid column 2.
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
                ' The value is shown with two decimals, e.g. 1234.5 becomes "1234.50".
                TxCampo(29).Text = VB6Methods.Format6(.ID_VALOR_TOTAL_TITULO, "####.00", 0, 0)
                TxCampo(30).Text = .ID_TEXTO_ERRO
                TxCampo(31).Text = .ID_DATA_SYSTEM
                ''08/08/2019 - Incluído Serie, Área Geração e Sigla Pagamento
                ''23/10/2025 - Incluído o Status do Título - Pré-Tratamento do SM4
                TxCampo(32).Text = oModObj.CR_f77GetDescrFinanc(1, "FIN_SERIEPAGTO", .ID_SERIE)
                ' Descriptions for area, payment sigla and status come from CR_f77GetDescrFinanc
                ' with the table name given here.
                TxCampo(33).Text = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA)
                TxCampo(34).Text = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO)
                TxCampo(35).Text = oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", .ID_STATUS_TITULO)
                TxCampo(36).Text = .ID_PATR_AFETACAO_CODIGO
                TxCampo(37).Text = .ID_ANEXO_SIM_NAO_DOC
                TxCampo(38).Text = .ID_SQPROCESSO
                TxCampo(39).Text = .ID_SQREGISTRO
            End With
			
			Call CRTBAR1.CR_SetBarra("2122200")
			CmdDetalhes.Enabled = True
			
			' Extends the selection from column 0 to the last column (38), highlighting the whole
			' row.
			.ColSel = .Cols - 1
			bSelecaoOk = True
		End With
		
Sair_Rotina: 
		
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
Trata_Erro: 
		
		' Errors are shown and the handler resumes at Sair_Rotina, so bSelecaoOk stays False.
		X = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "GridHeader_Click", 0)
		Resume Sair_Rotina
	End Sub
	
	Private Sub GridHeader_DblClick() Handles GridHeader.DblClick
		With GridHeader
			.Col = 0
			
			' Repeats the empty-row check of GridHeader_Click, so that handler is not run for it.
			If Trim(.Text) = "" Then
				Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.CRTBTodos)
				Exit Sub
			End If
			
			' Loads the row as a single click would; fields unlock and the toolbar changes only if
			' that load set bSelecaoOk.
			Call GridHeader_Click()
			If Not bSelecaoOk Then Exit Sub
			
			Call sBloqueiaCampos(False)
			Call CRTBAR1.CR_SetBarra("2211100")
		End With
	End Sub
	
    ''' <summary>
    ''' Runs on each edit of MskCompet but queries only when the entered value is six characters
    ''' long.
    ''' </summary>
    Private Sub MskCompet_Change() Handles MskCompet.Change
        Dim rsLista As ADODB.Recordset
		Dim sComp As String, sTmp As String, sWhere As String
		Dim I As Short, iCount As Short, sAux As String
		Dim Inicio As Boolean
		
		On Error GoTo Trata_Erro
		
        ' Export is disabled on every change; nothing in this handler enables it again.
        cmdExportacao.Enabled = False

        If VB6Methods.Len6(CRBiblioteca.GetTextBoxValue(MskCompet)) = 6 Then
            ' The value is reordered as its last four characters followed by its first two, e.g.
            ' "032024" becomes "202403", for validation only; the query below uses MskCompet.Text.
            sComp = VB.Right(CRBiblioteca.GetTextBoxValue(MskCompet), 4) & VB.Left(CRBiblioteca.GetTextBoxValue(MskCompet), 2)

			' A nonzero result means the period is invalid; message 535 is shown and focus returns
			' to the box.
			If oLib.CR_fValidaCompetencia(sComp) <> 0 Then
				X = oErr.CR_Msg(535, vbCritical, "Crítica")
                MskCompet.SetFocus()
			Else
				I = 0
				Call CbLista.Clear()

				sTmp = "SELECT distinct ID_DATA_GERACAO, ID_HORA_GERACAO, ID_ESPECIE_PAGAMENTO, Denominacao"
	            sTmp = sTmp & " FROM MOV_FINANCEIRO_HEADER, FIN_ESPECIE_PAGTO"
	            ' Single quotes are doubled so the company code and competence stay inside their
	            ' SQL string literals.
	            sTmp = sTmp & " WHERE ID_EMP_CODIGO_HUMANUS = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
	            ' Joins each header to its payment species row to get Denominacao.
	            sTmp = sTmp & " AND ID_ESPECIE_PAGAMENTO = CodEspecie"
	            sTmp = sTmp & " AND ID_COMPETENCIA = '" & Replace(MskCompet.Text, "'", "''") & "'"
	            'Restricao de Filial FAD
	            sWhere = CR77Lib.CR_GetSqlAplRestricao(CR77LibLogin.HSIS.CodEmpresa, "ID_FILIAL_CODIGO_HUMANUS", "", oModObj.CR_TipoRestricao)

	            If Trim(sWhere) <> "" Then
	                ' When the restriction has the "AND (PESTIPOPESSOA" part, it is cut off there
	                ' and each run of digits in the rest is wrapped in quotes. For example "IN
	                ' (12, 3)" becomes "IN ('12', '3')": "1" opens a quote, "2" follows, and the
	                ' comma closes it.
	                iCount = InStr(sWhere, "AND (PESTIPOPESSOA")

	                If iCount <> 0 Then
	                    sWhere = Mid(sWhere, 1, iCount - 1)

	                    sAux = ""

	                    For iCount = 1 To VB6Methods.Len6(sWhere)
	                        If VB6Methods.IsNumeric6(Mid(sWhere, iCount, 1)) Then
	                            If Not Inicio Then
	                                Inicio = True
	                                sAux = sAux & "'" & Mid(sWhere, iCount, 1)
	                            Else
	                                sAux = sAux & Mid(sWhere, iCount, 1)
	                            End If
	                        Else
	                            If Not Inicio Then
	                                sAux = sAux & Mid(sWhere, iCount, 1)
	                            Else
	                                sAux = sAux & "'" & Mid(sWhere, iCount, 1)
	                                Inicio = False
	                            End If
	                        End If
	                    Next

	                    sWhere = sAux
	                End If
	            End If

	            ' An empty restriction adds nothing; one without the marker is appended unchanged.
	            sTmp = sTmp & sWhere
	            sTmp = sTmp & " ORDER BY ID_DATA_GERACAO DESC, ID_HORA_GERACAO DESC, ID_ESPECIE_PAGAMENTO ASC"

	            rsLista = HSIS.BDConexao.Execute(sTmp, , 0)

	            ' An empty result shows a notice and leaves CbLista empty, since it was cleared
	            ' above.
	            If rsLista.EOF Then
	                VB6Methods.MsgBox6("Nenhuma ocorrência encontrada para esta empresa nesta competência", MsgBoxStyle.Information, "Aviso")
	            Else
					Do While Not rsLista.EOF
						Call CbLista.AddItem(rsLista.Fields("ID_DATA_GERACAO").Value & " " & rsLista.Fields("ID_HORA_GERACAO").Value & "   " & rsLista.Fields("ID_ESPECIE_PAGAMENTO").Value & "-" & rsLista.Fields("Denominacao").Value, I)
						rsLista.MoveNext()
						I = I + 1
					Loop 
				End If
				rsLista.Close()
				rsLista = Nothing
			End If
		End If

Sair_Rotina: 
		
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		
		Exit Sub
		
Trata_Erro: 
		
		' Closes the recordset if the error came after it was opened, then shows the error.
		If Not rsLista Is Nothing Then
			If rsLista.State <> ADODB.ObjectStateEnum.adStateClosed Then rsLista.Close()
			rsLista = Nothing
		End If
		X = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "MskCompet_Change", 0)
		Resume Sair_Rotina
	End Sub

    ''' <summary>
    ''' While iCtrlExp is 1 a message is shown and the text is not selected.
    ''' </summary>
    Private Sub MskCompet_GotFocus() Handles MskCompet.GotFocus

        If iCtrlExp = 1 Then
            VB6Methods.MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
            Exit Sub
        End If

        MskCompet.SelStart = 0
        ' Selects the whole masked content so typing replaces the competence.
        MskCompet.SelLength = 7
    End Sub

    ''' <summary>
    ''' Status False clears the boxes tied to the picklist index; True fills them from PL1's return
    ''' values.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        If Not Status Then
            ' Index mapping: 0 area, 1 payment sigla, 2 series, 3 expense nature code and text, 4
            ' calendar code and text, 5 status code and description, 6 asset code.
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
                    ' Clearing the status also counts as a status change.
                    idAltStatus = True
                Case 6
                    TxCampo(36).Text = ""
            End Select
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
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
                ' This picklist alone supplies its value through Retorno3.
                TxCampo(36).Text = PL1.Retorno3
        End Select
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub
	
    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        ' Picklist errors are passed to the shared error handler, and the mouse pointer is reset.
        Call CR77Lib.oErr.CR_TrataErros((CodErro), Descricao, 16, "Picklist")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub
    ''' <summary>
    ''' Shows the same warning as MskCompet_GotFocus while iCtrlExp is 1, but does nothing else.
    ''' </summary>
    Private Sub TxCampo_GotFocus(ByRef Index As Short)
        If iCtrlExp = 1 Then
            VB6Methods.MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
        End If
    End Sub
End Class
