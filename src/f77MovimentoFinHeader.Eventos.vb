' Event handlers for a form that views, edits and deletes financial movement header records,
' logged in the audit trail as "Títulos a Pagar". The pick-list handler sets up the shared PL1
' control for the chosen lookup table and then opens it. The toolbar handler switches between a
' locked idle state and an editing state. On save it copies the TxCampo boxes into oMovHeader, and
' on delete it removes detail rows through oMovDetalhe before the header. Form_Load must run
' first, because it gives both data objects their connection, sets up the toolbar and lays out the
' 39-column GridHeader. Both handlers refuse to act while iCtrlExp is 1, and idAltStatus carries a
' pending status change from editing to the next save.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Imports VBLibrary.VB6Methods
Imports VBLibrary.VBRUN
Imports CRToolBar80
Imports CRPLst80
Imports CRSegMgr80
#If DESIGN Then
Imports VBLibrary.Design
#End If

Partial Friend Class f77MovimentoFinHeader
    Inherits VB6Form


    ''' <summary>
    ''' Index picks which lookup table PL1 will list. PL1 is a single shared control, so each case
    ''' overwrites only the properties it names and leaves the others as the last click set them. An
    ''' Index outside 0 to 6 skips every case and activates PL1 with its previous settings and the
    ''' new Indice.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        Dim sSql As String = ""

        ' The same guard opens the toolbar handler, so no lookup or toolbar action can start while
        ' iCtrlExp is 1.
        If iCtrlExp = 1 Then
            MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
            Exit Sub
        End If

        Me.MousePointer = MousePointerConstants.vbHourglass

        ' The connection and class are copied from HSIS on every click, and Indice receives the
        ' clicked button's index before any case runs.
        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        PL1.Indice = Index

        Select Case Index

            ' Cases 0 to 3 and 5 follow one pattern: Codigo and Denominacao columns, a table name
            ' with a WHERE clause but no SELECT, and separate ORDER BY clauses for code order and
            ' name order.
            Case 0 ' Siglas de Áreas Geradoras

                PL1.Tipo = crEnumTipoPickList.veiColParaCodigo
                PL1.Titulo = "Siglas Áreas Geradoras"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                ' The filter treats a null Habilitado the same as 0, so only rows with some other
                ' Habilitado value are left out.
                sSql = "FIN_SIGLAREAGER WHERE (Habilitado = 0 OR Habilitado is Null)"

                PL1.Sql = sSql

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 1 ' Siglas de Pagamentos

                PL1.Tipo = crEnumTipoPickList.veiColParaCodigo
                PL1.Titulo = "Siglas de Pagamentos"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                sSql = "FIN_SIGLPAGTIT WHERE (Habilitado = 0 OR Habilitado is Null)"

                PL1.Sql = sSql

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 2 ' Série Integração Financeiro <-> Contábil

                PL1.Tipo = crEnumTipoPickList.veiColParaCodigo
                PL1.Titulo = "Séries de Pagamentos"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                sSql = "FIN_SERIEPAGTO WHERE (Habilitado = 0 OR Habilitado is Null)"

                PL1.Sql = sSql

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 3 ' Natureza das Despesas

                PL1.Tipo = crEnumTipoPickList.veiColParaCodigo
                PL1.Titulo = "Natureza das Despesas"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                sSql = "FIN_NATDESPESA WHERE (Habilitado = 0 OR Habilitado is Null)"

                PL1.Sql = sSql

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 4 ' Código do Calendário

                ' The calendar lookup shows four columns instead of two, and its orderings use
                ' CodCalend and Descricao rather than Codigo and Denominacao.
                PL1.Tipo = crEnumTipoPickList.veiColParaCodigo
                PL1.Titulo = "Calendário"
                PL1.Campo1 = "CodCalend"
                PL1.Campo2 = "Descricao"
                PL1.Campo3 = "CodEmpresa"
                PL1.Campo4 = "NroFilial"
                sSql = "FIN_CALEND_HEADER WHERE (Habilitado = 0 OR Habilitado is Null)"

                PL1.Sql = sSql

                PL1.SqlOrdCod = "ORDER BY CodCalend ASC"
                PL1.SqlOrdAlfa = "ORDER BY Descricao ASC"
            Case 5 ' Status do Pagamento

                PL1.Tipo = crEnumTipoPickList.veiColParaCodigo
                PL1.Titulo = "Status do Pagamento"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                sSql = "FIN_STATUSTIT WHERE (Habilitado = 0 OR Habilitado is Null)"

                PL1.Sql = sSql

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
                ' Patrimonio Afetação
            Case 6

                ' PL1.Tipo is not assigned in this case, so it keeps whatever value PL1 already
                ' holds.
                PL1.Titulo = "Patrimônio Afetação"
                PL1.Campo1 = "ccuCodCentroCusto"
                PL1.Campo2 = "ccuDenominacao"
                PL1.Campo3 = "ccuCodPatrAfetacao"
                ' Single quotes in P_EmpCCusto are doubled so the code stays inside the SQL
                ' literal; for example, O'X becomes ccuCodEmpresa='O''X'.
                PL1.Sql = "CENTRO_CUSTO" & " WHERE " & "ccuCodEmpresa='" & Replace(P_EmpCCusto, "'", "''") & "'"
                PL1.SqlOrdCod = "ORDER BY ccuCodCentroCusto ASC"
                PL1.SqlOrdAlfa = "ORDER BY ccuDenominacao ASC"
        End Select

        ' Ativa is called after every property has been assigned, so moving it earlier would open
        ' the list with stale settings.
        PL1.Ativa()

    End Sub

    ''' <summary>
    ''' Marks every entry in lstTitulos as selected. The list is hidden during the loop and shown
    ''' again afterwards, and an empty list runs the loop from 0 to -1, so nothing is selected.
    ''' </summary>
    Private Sub cmdSelFilTodos_Click() Handles cmdSelFilTodos.Click

        Dim iContador As Short

        lstTitulos.Visible = False

        For iContador = 0 To lstTitulos.ListCount - 1
            lstTitulos.Selected(iContador) = True
        Next

        lstTitulos.Visible = True

    End Sub

    ''' <summary>
    ''' Dispatches on button.Key. Any runtime error jumps to Trata_Erro, which shows it and resumes
    ''' at Finaliza to restore the cursor. The early Exit Sub paths leave without passing through
    ''' Finaliza.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo Trata_Erro

        If iCtrlExp = 1 Then
            MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
            Exit Sub
        End If

        Select Case button.Key
            Case "SAI"
                ' SAI unloads the form and leaves at once, skipping the cursor reset at Finaliza.
                Unload6(Me)
                Exit Sub
            Case "EDITA"
                sBloqueiaCampos(False)
                ' Editing uses the bar string "2211100". CANCELA and Form_Load both set "2222200",
                ' so cancelling returns the toolbar to the same state it had at load.
                CRTBAR1.CR_SetBarra("2211100")
            Case "CANCELA"

                sLimpaCampos()

                ' Define que Status não sofreu alteração
                idAltStatus = False

                sBloqueiaCampos(True)

                CmdDetalhes.Enabled = False

                CRTBAR1.CR_SetBarra("2222200")
            Case "SALVA"

                ' Saving needs the alter privilege; when CR_f76ChecaUsrPriv returns False, nothing
                ' is copied or saved.
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, crEnumPrivilegios.crPrivAltera, 0) Then
                    Exit Sub
                End If

                With oMovHeader

                    ' The TxCampo indices are tied to fixed header properties: 0 to 31 and then 36
                    ' to 39. Indices 32 to 35 are not copied, and 35 is used only as the status
                    ' passed to the detail rows below. Renumbering a text box breaks this mapping.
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
                    .ID_SIGLA_AREA = TxCampo(14).Text : ' Área Geradora
                    .ID_SIGLA_PAGAMENTO = TxCampo(15).Text : ' Sigla Pagamento
                    .ID_TITULO = TxCampo(16).Text
                    .ID_SERIE = TxCampo(17).Text
                    .ID_CALENDARIO = TxCampo(18).Text
                    .ID_CALENDARIO_DENOMINACAO = TxCampo(19).Text
                    .ID_FLOUT = TxCampo(20).Text : .ID_FLOUT_SINAL = TxCampo(21).Text : .ID_FLOUT_A_P = TxCampo(22).Text

                    .ID_NATUREZA_DESPESA = TxCampo(23).Text : .ID_NATUREZA_DESPESA_DENOM = TxCampo(24).Text
                    .ID_DATA_EMISSAO = TxCampo(25).Text
                    .ID_DATA_VENCIMENTO = TxCampo(26).Text
                    .ID_INVOICE = TxCampo(27).Text
                    .ID_STATUS_TITULO = TxCampo(28).Text : ' Obs: Não sei se, terá no arquivo, talvez, teremos que fazer um de para.
                    .ID_VALOR_TOTAL_TITULO = TxCampo(29).Text : .ID_TEXTO_ERRO = TxCampo(30).Text
                    .ID_DATA_SYSTEM = TxCampo(31).Text
                    .ID_PATR_AFETACAO_CODIGO = TxCampo(36).Text
                    .ID_ANEXO_SIM_NAO_DOC = TxCampo(37).Text
                    .ID_SQPROCESSO = TxCampo(38).Text

                    .ID_SQREGISTRO = TxCampo(39).Text


                    ' BuscaChave and Salva(2) run only after every property is loaded. The checks
                    ' below continue only when Retorno is 0 afterwards.
                    .BuscaChave()
                    .Salva(2)

                    ' The status change is pushed to the detail rows only when Retorno is 0.
                    ' The flag is cleared here so the next save does not repeat it.
                    If idAltStatus AndAlso .Retorno = 0 Then
                        MsgBox6("A alteração de Status será refletida para movimento detalhe!", MsgBoxStyle.Information, "Aviso")
                        ' The new status comes straight from TxCampo(35), not from a header
                        ' property.
                        .SalvaStatusDetalhe(TxCampo(35).Text)
                        idAltStatus = False
                    End If

                    ' Only when Retorno is 0 are the audit line written, the search rerun through
                    ' CmdBusca_Click and crCancelar sent to the toolbar, in that order. Any other
                    ' value leaves the form in editing state with its fields intact.
                    If .Retorno = 0 Then
                        oAudit.CR_Registra("Títulos a Pagar/Edita/Data-Hora " & .ID_DATA_GERACAO & "-" & .ID_HORA_GERACAO & " /Empresa " & .ID_EMP_CODIGO_HUMANUS & " /Competência " & .ID_COMPETENCIA & " /Especie " & .ID_ESPECIE_PAGAMENTO)
                        Call CmdBusca_Click()
                        CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
                    End If

                End With
            ' Deleting needs the delete privilege and a Yes to message 12. vbDefaultButton2 makes
            ' the second button, No, the default, so pressing Enter does not delete.
            Case "EXCLUI"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, crEnumPrivilegios.crPrivExclui, 0) Then
                    Exit Sub
                End If

                If oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = System.Windows.Forms.DialogResult.Yes Then

                    Me.MousePointer = MousePointerConstants.vbHourglass

                    With oMovDetalhe
                        ' The key comes from the form-level variables sDataGer, sHora_Geracao,
                        ' sCompetencia, sEspecie_Pagamento and sTitulo, plus the session company,
                        ' not from the TxCampo boxes. Those variables must therefore describe the
                        ' selected record.
                        .ID_DATA_GERACAO = sDataGer
                        .ID_HORA_GERACAO = sHora_Geracao
                        .ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa
                        .ID_COMPETENCIA = sCompetencia
                        .ID_ESPECIE_PAGAMENTO = sEspecie_Pagamento
                        .ID_TITULO = sTitulo
                        ' Linha abaixo passa para classe Tots objetos relacionados sejam excluídos.
                        .TotalSet = True

                        .Exclui()

                        ' The header is deleted only after the detail delete returns 0, so a
                        ' failed detail delete leaves the header in place.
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
                                ' The audit entry, toolbar cancel, field clearing and grid rebuild
                                ' all happen only when the header delete also returns 0.
                                If .Retorno = 0 Then
                                    oAudit.CR_Registra("Títulos a Pagar/Exclui/Data-Hora " & .ID_DATA_GERACAO & "-" & .ID_HORA_GERACAO & " /Empresa " & .ID_EMP_CODIGO_HUMANUS & " /Competência " & .ID_COMPETENCIA & " /Especie " & .ID_ESPECIE_PAGAMENTO)
                                    CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
                                    sLimpaCampos()
                                    sMontaGrid()
                                End If

                            End With

                            ' The search reruns whenever the detail delete returned 0, even if the
                            ' header delete did not.
                            Call CmdBusca_Click()

                        End If

                    End With

                End If
        End Select

Finaliza:
        ' Reached by falling through the Select and by Resume after an error; it is the only place
        ' this handler restores the default cursor.
        Me.MousePointer = MousePointerConstants.vbDefault
        Exit Sub

Trata_Erro:
        ' The error number and description are passed to CR_ExibeErros, and its result is stored
        ' in X. Resume Finaliza clears the error before the cursor is reset.
        X = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Finaliza

    End Sub

    Private Sub Form_Load() Handles MyBase.Load

        Dim sSql As String = ""

        setaHelpContextID(Me)

        ' The form takes the main window's icon and opens at a fixed offset of 45 from the
        ' top-left corner.
        Icon = FMDI.Icon
        Top = 45
        Left = 45

        ' Privilégio de Usuário é vindo de Variáveis Públicas.
        ' Primeira letra deve ser Maiúscula.

        lsUsrPrivInd = PE_Priv.EdcIntegrFin

        ' Inicia sem alteração de Status
        idAltStatus = False

        ' Both buttons start hidden, and only the CustomID values listed below reveal them.
        ' CST0036 shows export alone, the five IDs in the second case show both buttons, and any
        ' other ID leaves both hidden.
        cmdExportacao.Visible = False
        cmdDePara.Visible = False

        Select Case HSIS.CustomID

            Case "CST0036"

                cmdExportacao.Visible = True

            Case "CST0060", "CST0083", "CST0104", "CST0137", "CST0214"

                cmdExportacao.Visible = True
                cmdDePara.Visible = True

        End Select


        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)

        ' The initial bar state matches the one CANCELA sets, so the form opens locked.
        CRTBAR1.CR_SetBarra("2222200")

        ' Propriedades de Coneção.
        With oMovHeader
            ' Both data objects get their connection here, before any save or delete can run
            ' against them.
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
        End With

        With oMovDetalhe
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
        End With

        sSql = ""
        ' sSql is reused to receive parameter 86. Only a trimmed value of exactly "1" turns
        ' F_TrRubSubGrupo on; an empty string or any other text turns it off.
        oFAD.CR_fGetParamGEF(0, "", 0, 86, sSql)

        If Trim(sSql) = "1" Then ' Habilita Título Rateio Subgrupo
            F_TrRubSubGrupo = True
        Else
            F_TrRubSubGrupo = False
        End If

        ' ***** Inicio Configurando a grid

        GridHeader.Clear()

        ' The row count comes from the control height divided by 230, so a height of 4600 gives 20
        ' rows. Under Option Strict Off, 4700 / 230 = 20.43 is rounded to 20 when assigned.
        GridHeader.Rows = GridHeader.Height / 230
        ' Columns 0 to 38 carry the header texts set below in row 0. Their order differs from the
        ' TxCampo order used when saving, for example the title is column 2 but TxCampo(16), so
        ' one cannot be renumbered from the other.
        GridHeader.Cols = 39

        ' Each header text is written by pointing Col at a cell and then setting Text, so every
        ' Text assignment must follow its own Col assignment.
        GridHeader.Row = 0
        GridHeader.Col = 0
        GridHeader.Text = "Data"

        GridHeader.Col = 1
        GridHeader.Text = "Hora"

        GridHeader.Col = 2
        GridHeader.Text = "Título"

        GridHeader.Col = 3
        GridHeader.Text = "Cód.Série"

        GridHeader.Col = 4
        GridHeader.Text = "Cód.Espécie"

        GridHeader.Col = 5
        GridHeader.Text = "Descr. Espécie"

        GridHeader.Col = 6
        GridHeader.Text = "Cód.Emp.Humanus"

        GridHeader.Col = 7
        GridHeader.Text = "Razão Social Emp. Humanus"

        GridHeader.Col = 8
        GridHeader.Text = "Cód.Filial Humanus"

        GridHeader.Col = 9
        GridHeader.Text = "Descr. Filial Humanus"

        GridHeader.Col = 10
        GridHeader.Text = "Emissão"

        GridHeader.Col = 11
        GridHeader.Text = "Vencimento"

        GridHeader.Col = 12
        GridHeader.Text = "Valor Título"

        GridHeader.Col = 13
        GridHeader.Text = "Cod.Emp.Ctbl./Fin."

        GridHeader.Col = 14
        GridHeader.Text = "Razão Social Ctbl./Fin."

        GridHeader.Col = 15
        GridHeader.Text = "Superv.Emp.Ctbl./Fin."

        GridHeader.Col = 16
        GridHeader.Text = "Cod.Filial Ctbl./Fin."

        GridHeader.Col = 17
        GridHeader.Text = "Superv.Filial Ctbl./Fin."


        GridHeader.Col = 18
        GridHeader.Text = "Competência"

        GridHeader.Col = 19
        GridHeader.Text = "Cód.Sigla Área"

        GridHeader.Col = 20
        GridHeader.Text = "Descr.Sigla Área"

        GridHeader.Col = 21
        GridHeader.Text = "Cód.Sigla Pagto."

        GridHeader.Col = 22
        GridHeader.Text = "Descr.Sigla Pagto."

        GridHeader.Col = 23
        GridHeader.Text = "Cód.Calendário"

        GridHeader.Col = 24
        GridHeader.Text = "Descr.Calendário"

        GridHeader.Col = 25
        GridHeader.Text = "Flout"

        GridHeader.Col = 26
        GridHeader.Text = "Flout (+ ou -)"

        GridHeader.Col = 27
        GridHeader.Text = "Flout (A ou P)"

        GridHeader.Col = 28
        GridHeader.Text = "Cód.Nat.Despesa"

        GridHeader.Col = 29
        GridHeader.Text = "Descr.Nat.Despesa"

        GridHeader.Col = 30
        GridHeader.Text = "Invoice"

        GridHeader.Col = 31
        GridHeader.Text = "Cód.Patr.Afetação"

        GridHeader.Col = 32
        GridHeader.Text = "Cód.Status Tit."

        GridHeader.Col = 33
        GridHeader.Text = "Descr.Status Tit."

        GridHeader.Col = 34
        GridHeader.Text = "Texto de Erro"

        GridHeader.Col = 35
        GridHeader.Text = "Data Sistema"

        GridHeader.Col = 36
        GridHeader.Text = "Anexa Doc.(0-Não 1-Sim)"

        GridHeader.Col = 37
        GridHeader.Text = "Seq. Processo"

        GridHeader.Col = 38
        GridHeader.Text = "Seq. Registro"


        ' Widths are set per column index, and the wider values are given to the description and
        ' company-name columns.
        GridHeader.ColWidth(0) = 1000
        GridHeader.ColWidth(1) = 1000
        GridHeader.ColWidth(2) = 1000
        GridHeader.ColWidth(3) = 1000
        GridHeader.ColWidth(4) = 1000
        GridHeader.ColWidth(5) = 2500
        GridHeader.ColWidth(6) = 1600
        GridHeader.ColWidth(7) = 2500
        GridHeader.ColWidth(8) = 1500
        GridHeader.ColWidth(9) = 2500
        GridHeader.ColWidth(10) = 1000
        GridHeader.ColWidth(11) = 1000
        GridHeader.ColWidth(12) = 1500
        GridHeader.ColWidth(13) = 1500
        GridHeader.ColWidth(14) = 2500
        GridHeader.ColWidth(15) = 1700
        GridHeader.ColWidth(16) = 1500
        GridHeader.ColWidth(17) = 1700

        GridHeader.ColWidth(18) = 1100
        GridHeader.ColWidth(19) = 1200
        GridHeader.ColWidth(20) = 2000
        GridHeader.ColWidth(21) = 1500
        GridHeader.ColWidth(22) = 2000
        GridHeader.ColWidth(23) = 1300
        GridHeader.ColWidth(24) = 2000
        GridHeader.ColWidth(25) = 600
        GridHeader.ColWidth(26) = 1100
        GridHeader.ColWidth(27) = 1100
        GridHeader.ColWidth(28) = 1500
        GridHeader.ColWidth(29) = 2000
        GridHeader.ColWidth(30) = 1200
        GridHeader.ColWidth(31) = 1700
        GridHeader.ColWidth(32) = 1200
        GridHeader.ColWidth(33) = 2000
        GridHeader.ColWidth(34) = 2150
        GridHeader.ColWidth(35) = 1100
        GridHeader.ColWidth(36) = 2000
        GridHeader.ColWidth(37) = 1500
        GridHeader.ColWidth(38) = 1500

        ' ***** Fim Configurando Grid
        GridHeader.FixedAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        ' Every one of the 39 columns gets centered alignment for its fixed cells, matching the
        ' column count set above.
        GridHeader.FixedAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(2) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(3) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(4) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(5) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(6) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(7) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(8) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(9) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(10) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(11) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(12) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(13) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(14) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(15) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(16) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(17) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(18) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(19) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(20) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(21) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(22) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(23) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(24) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(25) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(26) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(27) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(28) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(29) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(30) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(31) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(32) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(33) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(34) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(35) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(36) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(37) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        GridHeader.FixedAlignment(38) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter


        ' The fields are locked at startup to match the "2222200" toolbar state, and
        ' sDefineTamCampo runs as the last step of loading.
        Call sBloqueiaCampos(True)

        Call sDefineTamCampo()

    End Sub

End Class
