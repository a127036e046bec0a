' Looks up alternative codes for payment series and suppliers, configures a picklist for each
' lookup button, and dispatches toolbar actions that edit, save and delete a payable-title
' movement header. The two lookup functions share one pattern. Each queries by code and returns
' CodAlternativo when that column exists and holds a value, otherwise Codigo, and an empty string
' on no match or error. The toolbar and picklist handlers refuse to run while iCtrlExp is 1.
' Saving copies the TxCampo boxes into oMovHeader, and deletion removes the detail rows first,
' touching the header only when that step reported Retorno 0.
Imports VBLibrary
Imports VBLibrary.VB6Methods

Partial Class f77MovimentoFinHeaderNew
    Inherits VB6Form

    '===========================
    '===========================================================

    'Atribuir chaves pickList
    '*****SQL*****

    Private Function fGetDeParaSeriePagto(ByRef pCodigo As String) As String

        ' Any failure in the query or field reads jumps to TrataErro, which returns an empty
        ' string and still runs the cleanup under FechaArquivo.
        On Error GoTo TrataErro

        Dim lsSQL As String
        Dim rAux As ADODB.Recordset

        ' Single quotes in the code are doubled so the value stays one SQL literal; for example
        ' O'X becomes 'O''X'.
        lsSQL = "SELECT * FROM FIN_SERIEPAGTO WHERE codigo = '" & Replace(pCodigo, "'", "''") & "'"

        rAux = HSIS.BDConexao.Execute(lsSQL)

        ' No matching row yields an empty string, the same value an error produces, so a caller
        ' cannot tell the two apart.
        If rAux.EOF = True Then
            fGetDeParaSeriePagto = ""
        Else
            ' The column check comes first because reading Fields("CodAlternativo") on a table
            ' without that column would raise an error and land in TrataErro, losing the Codigo
            ' fallback.
            If oModObj.CR_f77ExisteColunaTabela("FIN_SERIEPAGTO", "codAlternativo") = True Then
                ' A row whose CodAlternativo is null still returns its Codigo instead of an empty
                ' string.
                If IsDBNull(rAux.Fields("CodAlternativo").Value) Then
                    fGetDeParaSeriePagto = rAux.Fields("Codigo").Value
                Else
                    fGetDeParaSeriePagto = rAux.Fields("CodAlternativo").Value
                End If
            Else
                fGetDeParaSeriePagto = rAux.Fields("Codigo").Value
            End If
        End If

        ' Jumps over the error label so the success path also goes through the shared cleanup.
        GoTo FechaArquivo
TrataErro:
        fGetDeParaSeriePagto = ""
        Resume FechaArquivo

FechaArquivo:

        ' rAux stays Nothing when Execute itself failed, so Close is attempted only on a recordset
        ' that was actually returned.
        If Not rAux Is Nothing Then
            rAux.Close()
        End If
        rAux = Nothing

        lsSQL = ""

    End Function

    ''' <summary>
    ''' Same lookup as fGetDeParaSeriePagto, applied to FIN_FORNECFIN: CodAlternativo when the
    ''' column exists and is not null, else Codigo, and an empty string when no row matches or any
    ''' step fails.
    ''' </summary>
    Private Function fGetDeParaFornecPagto(ByRef pCodigo As String) As String

        On Error GoTo TrataErro

        Dim lsSQL As String
        Dim rAux As ADODB.Recordset

        lsSQL = "SELECT * FROM FIN_FORNECFIN WHERE codigo = '" & Replace(pCodigo, "'", "''") & "'"

        rAux = HSIS.BDConexao.Execute(lsSQL)

        If rAux.EOF = True Then
            fGetDeParaFornecPagto = ""
        Else
            If oModObj.CR_f77ExisteColunaTabela("FIN_FORNECFIN", "codAlternativo") = True Then
                If IsDBNull(rAux.Fields("CodAlternativo").Value) Then
                    fGetDeParaFornecPagto = rAux.Fields("Codigo").Value
                Else
                    fGetDeParaFornecPagto = rAux.Fields("CodAlternativo").Value
                End If
            Else
                fGetDeParaFornecPagto = rAux.Fields("Codigo").Value
            End If
        End If

        GoTo FechaArquivo
TrataErro:
        fGetDeParaFornecPagto = ""
        Resume FechaArquivo

FechaArquivo:

        If Not rAux Is Nothing Then
            rAux.Close()
        End If
        rAux = Nothing

        lsSQL = ""

    End Function

    '-----------------------------------------------

    '<<Picklist>>
    Private Sub cmdPlst_Click(ByRef Index As Short)

        '**** Se pedir ordenação
        'O código deve ser o primeiro campo

        Dim lsSql As String

        lsSql = ""

        ' A picklist request is refused while iCtrlExp is 1, before any picklist property is
        ' touched.
        If iCtrlExp = 1 Then
            MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
            Exit Sub
        End If

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        'Indicar o banco default a ser conectado
        PL1.DBClasse = HSIS.BDClasse
        ' The picklist runs its queries on the same connection and database class as the rest of
        ' the form.
        PL1.DBConexao = HSIS.BDConexao

        ' Index is passed on before the Select Case; a value outside 0 to 6 matches no case, so
        ' Ativa runs with whatever table and fields were set by the previous call.
        PL1.Indice = Index
        'Monta o Sql a partir do index
        Select Case Index
            Case 0
                PL1.Tipo = CRPLst80.crEnumTipoPickList.crTipoPadrao
                PL1.Titulo = "Siglas Áreas Geradoras"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                ' Sql holds only the table and WHERE clause, and the ordering is kept apart in
                ' SqlOrdCod and SqlOrdAlfa. Rows with Habilitado 0 or null are listed, and any
                ' other value hides them; cases 0 to 5 all use this filter.
                lsSql = "FIN_SIGLAREAGER WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = lsSql
                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"

            Case 1
                PL1.Tipo = CRPLst80.crEnumTipoPickList.crTipoPadrao
                PL1.Titulo = "Siglas de Pagamentos"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                lsSql = "FIN_SIGLPAGTIT WHERE (Habilitado = 0 OR Habilitado is Null)"

                PL1.Sql = lsSql
                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"

            Case 2
                PL1.Tipo = CRPLst80.crEnumTipoPickList.crTipoPadrao
                PL1.Titulo = "Séries de Pagamentos"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"

                lsSql = "FIN_SERIEPAGTO WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = lsSql
                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"

            Case 3
                PL1.Tipo = CRPLst80.crEnumTipoPickList.crTipoPadrao
                PL1.Titulo = "Natureza das Despesas"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                lsSql = "FIN_NATDESPESA WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = lsSql
                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"

            Case 4
                PL1.Tipo = CRPLst80.crEnumTipoPickList.crTipoPadrao
                PL1.Titulo = "Calendário"
                ' The calendar picklist shows four columns, with CodCalend as the code field and
                ' Descricao as the text used for alphabetical order.
                PL1.Campo1 = "CodCalend"
                PL1.Campo2 = "Descricao"
                PL1.Campo3 = "CodEmpresa"
                PL1.Campo4 = "NroFilial"
                lsSql = "FIN_CALEND_HEADER WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = lsSql
                PL1.SqlOrdCod = "ORDER BY CodCalend ASC"
                PL1.SqlOrdAlfa = "ORDER BY Descricao ASC"

            Case 5
                PL1.Tipo = CRPLst80.crEnumTipoPickList.crTipoPadrao
                PL1.Titulo = "Status do Pagamento"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                lsSql = "FIN_STATUSTIT WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = lsSql
                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"

            Case 6
                ' Case 6 sets no Tipo, so the picklist keeps the type from its previous use, and
                ' it filters cost centres by the company in P_EmpCCusto rather than by Habilitado.
                PL1.Titulo = "Patrimônio Afetação"
                PL1.Campo1 = "ccuCodCentroCusto" 'codigo
                PL1.Campo2 = "ccuDenominacao"
                PL1.Campo3 = "ccuCodPatrAfetacao"
                ' The company code is quoted with doubled single quotes, as in the lookup
                ' functions.
                PL1.Sql = "CENTRO_CUSTO WHERE ccuCodEmpresa='" & Replace(P_EmpCCusto, "'", "''") & "'"
                PL1.SqlOrdCod = "ORDER BY ccuCodCentroCusto ASC"
                PL1.SqlOrdAlfa = "ORDER BY ccuDenominacao ASC"

        End Select

        PL1.Ativa()

    End Sub

    '-----------------------------------------------
    Private Sub cmdSelFilTodos_Click() Handles cmdSelFilTodos.Click
        Dim X As Short
        ' The list is hidden while each item is selected so it redraws once instead of per item;
        ' with an empty list the loop does not run.
        lstTitulos.Visible = False
        For X = 0 To lstTitulos.ListCount - 1
            lstTitulos.Selected(X) = True
        Next
        lstTitulos.Visible = True
    End Sub

    '<<Botões>>
    Private Sub CRTBAR1_Clicado(ByVal button As VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo TrataErro

        Dim lAux As Boolean

        ' Toolbar actions are refused while iCtrlExp is 1, before any field or object is changed.
        If iCtrlExp = 1 Then
            MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
            Exit Sub
        End If

        Select Case button.Key
            Case "SAI"
                ' Exit Sub returns before Finaliza, which is harmless here because the pointer has
                ' not been changed yet.
                Unload6(Me)
                Exit Sub

            Case "EDITA"

                lAux = False
                ' EDITA passes False and CANCELA passes True to sBloqueiaCampos, so the two set
                ' the field lock in opposite directions.
                sBloqueiaCampos(lAux)
                'Botões de operação
                CRTBAR1.CR_SetBarra("2211100")

            Case "CANCELA"

                sLimpaCampos()
                ' Clearing idAltStatus on cancel keeps a later save from propagating a status
                ' change to the detail rows.
                idAltStatus = False
                lAux = True
                sBloqueiaCampos(lAux)
                CmdDetalhes.Enabled = False
                'Habilita botões de operação
                CRTBAR1.CR_SetBarra("2222200")

            Case "SALVA"

                ' Without the change privilege the save stops here with no message from this
                ' handler.
                If CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivAltera, 0) = False Then
                    Exit Sub
                End If

                With oMovHeader

                    ' Each TxCampo index maps to one header field; boxes 32 to 35 are not copied,
                    ' and 35 is read only for the status propagation below.
                    .ID_DATA_GERACAO = TxCampo(0).Text
                    .ID_HORA_GERACAO = TxCampo(1).Text
                    .ID_EMP_CODIGO_HUMANUS = TxCampo(2).Text
                    .ID_EMP_RAZAO_SOC_HUMANUS = TxCampo(3).Text
                    .ID_EMP_COD_FIN_CONTABIL = TxCampo(4).Text
                    .ID_EMP_RAZAO_SOC_FIN_CONT = TxCampo(5).Text
                    .ID_EMP_SUP_FIN_CONTABIL = TxCampo(6).Text
                    .ID_FILIAL_CODIGO_HUMANUS = TxCampo(7).Text
                    .ID_FILIAL_DENOMINACAO_HUMANUS = TxCampo(8).Text
                    .ID_FILIAL_COD_FIN_CONTABIL = TxCampo(9).Text
                    .ID_FILIAL_SUP_FIN_CONTABIL = TxCampo(10).Text
                    .ID_COMPETENCIA = TxCampo(11).Text
                    .ID_ESPECIE_PAGAMENTO = TxCampo(12).Text
                    .ID_ESPECIE_PAGAMENTO_DENOM = TxCampo(13).Text
                    .ID_SIGLA_AREA = TxCampo(14).Text
                    .ID_SIGLA_PAGAMENTO = TxCampo(15).Text
                    .ID_TITULO = TxCampo(16).Text
                    .ID_SERIE = TxCampo(17).Text
                    .ID_CALENDARIO = TxCampo(18).Text
                    .ID_CALENDARIO_DENOMINACAO = TxCampo(19).Text
                    .ID_FLOUT = TxCampo(20).Text 'text
                    .ID_FLOUT_SINAL = TxCampo(21).Text 'text
                    .ID_FLOUT_A_P = TxCampo(22).Text 'text
                    .ID_NATUREZA_DESPESA = TxCampo(23).Text
                    .ID_NATUREZA_DESPESA_DENOM = TxCampo(24).Text
                    .ID_DATA_EMISSAO = TxCampo(25).Text
                    .ID_DATA_VENCIMENTO = TxCampo(26).Text
                    .ID_INVOICE = TxCampo(27).Text
                    .ID_STATUS_TITULO = TxCampo(28).Text
                    .ID_VALOR_TOTAL_TITULO = TxCampo(29).Text
                    .ID_TEXTO_ERRO = TxCampo(30).Text 'text
                    .ID_DATA_SYSTEM = TxCampo(31).Text 'text
                    .ID_PATR_AFETACAO_CODIGO = TxCampo(36).Text 'text
                    .ID_ANEXO_SIM_NAO_DOC = TxCampo(37).Text
                    .ID_SQPROCESSO = TxCampo(38).Text
                    .ID_SQREGISTRO = TxCampo(39).Text

                    ' BuscaChave is called after every field is assigned and before Salva(2), so
                    ' it sees the edited values.
                    .BuscaChave()

                    .Salva(2)

                    ' Status propagation runs only after a successful header save and only when
                    ' idAltStatus was set; the flag is then cleared so it fires once per change.
                    If idAltStatus = True AndAlso .Retorno = 0 Then
                        MsgBox6("A alteração de Status será refletida para movimento detalhe!", MsgBoxStyle.Information, "Aviso")
                        .SalvaStatusDetalhe(TxCampo(35).Text)
                        idAltStatus = False
                    End If

                    If .Retorno = 0 Then
                        oAudit.CR_Registra("Títulos a Pagar/Edita/Data-Hora " & .ID_DATA_GERACAO & "-" & .ID_HORA_GERACAO & " /Empresa " & .ID_EMP_CODIGO_HUMANUS & " /Competência " & .ID_COMPETENCIA & " /Especie " & .ID_ESPECIE_PAGAMENTO)

                        ' After a successful save the search is rerun and Cancel is clicked in
                        ' code, which clears and relocks the form through the CANCELA branch.
                        CmdBusca_Click()
                        CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.BTCancelar)
                    End If
                End With


            Case "EXCLUI"

                If CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivExclui, 0) = False Then
                    Exit Sub
                End If

                ' A return of 6 is vbYes; because the default button is No, pressing Enter does
                ' not delete.
                If oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = 6 Then
                    Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

                    'Exclui detalhe
                    With oMovDetalhe
                        ' The key comes from the stored selection variables and HSIS.CodEmpresa,
                        ' not from the text boxes, so edits typed into the form do not change
                        ' which title is deleted.
                        .ID_DATA_GERACAO = sDataGer
                        .ID_HORA_GERACAO = sHora_Geracao
                        .ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa
                        .ID_COMPETENCIA = sCompetencia
                        .ID_ESPECIE_PAGAMENTO = sEspecie_Pagamento
                        .ID_TITULO = sTitulo
                        .TotalSet = True
                        ' Detail rows are deleted first, and the header delete below runs only
                        ' when this one reports Retorno 0, so a failed detail delete leaves the
                        ' header in place.
                        .Exclui()

                        'Exclui header
                        If .Retorno = 0 Then
                            With oMovHeader
                                .ID_DATA_GERACAO = sDataGer
                                .ID_HORA_GERACAO = sHora_Geracao
                                .ID_COMPETENCIA = sCompetencia
                                .ID_ESPECIE_PAGAMENTO = sEspecie_Pagamento
                                .ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa
                                .ID_TITULO = sTitulo
                                .TotalSet = True

                                .Exclui()

                                If .Retorno = 0 Then

                                    oAudit.CR_Registra("Títulos a Pagar/Exclui/Data-Hora " & .ID_DATA_GERACAO & "-" & .ID_HORA_GERACAO & " /Empresa " & .ID_EMP_CODIGO_HUMANUS & " /Competência " & .ID_COMPETENCIA & " /Especie " & .ID_ESPECIE_PAGAMENTO)

                                    ' Cancel is clicked before the fields are cleared and the grid
                                    ' is rebuilt, so the form returns to its locked state with the
                                    ' removed title gone from the grid.
                                    CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.BTCancelar)
                                    sLimpaCampos()
                                    sMontaGrid()
                                End If

                            End With
                            ' The search is refreshed whenever the detail deletion succeeded, even
                            ' if the header deletion then failed.
                            CmdBusca_Click()
                        End If
                    End With
                End If
        End Select

        GoTo Finaliza

TrataErro:
        ' Errors from any action are shown through oErr, and control resumes at Finaliza so the
        ' pointer is still reset.
        X = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Finaliza

Finaliza:
        ' The hourglass set by EXCLUI is reset here on both the success and error paths.
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub
End Class
