' Handles the pick-list buttons and toolbar actions of a form that edits one financial movement
' detail record. cmdPlst_Click sets up the shared PL1 pick list for one of nineteen lookup
' sources, chosen by button index 0 to 18, and then calls Ativa. Some of those lookups read values
' already typed into the TxDetalhe boxes, so those boxes must be filled first. CRTBAR1_Clicado
' acts on the toolbar key. For delete and save it checks privileges, calls oMovDetalhe, and only
' when Retorno is 0 writes an audit entry, refreshes the toolbar and reloads the fields.
Option Strict Off
Option Explicit On
Imports VBLibrary.VB6Methods
Partial Friend Class f77MovimentoFinDet
    Inherits VBLibrary.VB6Form


    ''' <summary>
    ''' Index picks the lookup source. Each Case sets the title, the key and description columns, a
    ''' table name plus optional WHERE filter in Sql, and the ORDER BY clauses for sorting by code
    ''' or by name. An index outside 0 to 18 matches no Case, so Ativa runs with only the shared
    ''' settings below plus whatever earlier calls left set.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)

        'Controle de linha do where passado no plist
        Dim slSQL As String = ""

        'Agrupador de Matrículas
        Dim slAgrupMatr As String = ""

        ' The hourglass is set first. The early-return checks in cases 10 and 15 restore the
        ' default pointer themselves before leaving.
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        ' Connection settings are taken from the login session on every click. Campo3 and Campo4
        ' are blanked so the extra columns set by cases 7 and 18 do not carry over into a
        ' two-column lookup.
        PL1.DBClasse = CR77LibLogin.HSIS.BDClasse
        PL1.DBConexao = CR77LibLogin.HSIS.BDConexao
        PL1.Indice = Index
        PL1.Campo3 = ""
        PL1.Campo4 = ""

        Select Case Index
            Case 0 'SIGLAS AREAS GERADORAS
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Siglas Áreas Geradoras"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                ' The Habilitado filter keeps rows whose flag is 0 or NULL, meaning enabled or
                ' never set. Cases 1 to 5, 7, 8, 15 and 16 repeat it on their own tables.
                slSQL = "FIN_SIGLAREAGER WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 1 'SIGLAS DE PAGAMENTOS
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Siglas de Pagamentos"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                slSQL = "FIN_SIGLPAGTIT WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 2 'SERIE DE PAGAMENTOS
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Séries de Pagamentos"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                slSQL = "FIN_SERIEPAGTO WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 3 'NATUREZA DAS DESPESAS
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Natureza das Despesas"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                slSQL = "FIN_NATDESPESA WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 4 'FORNECEDOR
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Fornecedores"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"

                '71.5 - Seleciona por padrão as classes ativas = 0 ou nulo - 18/4/2003
                slSQL = "FIN_FORNECFIN WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 5 ' Projeto_Time
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Times"
                ' Times use CodTime as the key column, not Codigo, and the code ordering follows
                ' that column.
                PL1.Campo1 = "CodTime"
                PL1.Campo2 = "Denominacao"

                '71.5 - Seleciona por padrão os times ativos = 0 ou nulo - 18/4/2003
                PL1.Sql = " PROJETO_TIME WHERE (Habilitado = 0 OR Habilitado Is Null)"

                PL1.SqlOrdCod = "ORDER BY CodTime ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 6  'Moeda
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Moedas"

                'COM PALETA
                PL1.Campo1 = "iecCodIndicEconomico"
                PL1.Campo2 = "iecDenominacao"

                ' No WHERE is added here, so every INDIC_ECONOMICO row is offered. The column
                ' names use that table's iec prefix.
                slSQL = "INDIC_ECONOMICO"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY iecCodIndicEconomico ASC"
                PL1.SqlOrdAlfa = "ORDER BY iecDenominacao ASC"
            Case 7 'Calendario
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Calendário"
                PL1.Campo1 = "CodCalend"
                PL1.Campo2 = "Descricao"
                ' The calendar lookup is the only one that also returns company and filial through
                ' Campo3 and Campo4.
                PL1.Campo3 = "CodEmpresa"
                PL1.Campo4 = "NroFilial"

                '71.5 - Seleciona por padrão as classes ativas = 0 ou nulo - 18/4/2003
                slSQL = "FIN_CALEND_HEADER WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY CodCalend ASC"
                PL1.SqlOrdAlfa = "ORDER BY Descricao ASC"

            Case 8  'Status Titulo
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Status do Pagamento"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"
                slSQL = "FIN_STATUSTIT WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"

            Case 9 'Tipo_Pessoa
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Tipo de Pessoa"

                'COM PALETA
                PL1.Campo1 = "tppCodTipoPessoa"
                PL1.Campo2 = "tppDenominacao"

                slSQL = "TIPO_PESSOA"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY tppCodTipoPessoa ASC"
                PL1.SqlOrdAlfa = "ORDER BY tppDenominacao ASC"

            Case 10 ' Matrícula
                ' The Matrícula lookup needs both the filial in box 7 and the person type in box
                ' 33. If either is blank after trimming, a message is shown, the pointer is
                ' restored, and the list is never opened.
                If Trim(TxDetalhe(7).Text) = "" Then
                    MsgBox6("Informe uma filial no campo Cód. Filial Humanus!", MsgBoxStyle.Critical, "Crítica")
                    Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
                    Return
                End If

                If Trim(TxDetalhe(33).Text) = "" Then
                    MsgBox6("Informe um tipo de pessoa no campo Tipo Pessoa Colaborador!", MsgBoxStyle.Critical, "Crítica")
                    Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
                    Return
                End If

                ' The person type is turned into a registration grouping code. That code, together
                ' with the login company and the filial, narrows MATRICULA_EXTERNA.
                slAgrupMatr = CR77Lib.oModObj.CR_f77GetAgrupMatr(TxDetalhe(33).Text)

                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_MatrExt
                PL1.Titulo = "Matrículas"
                ' Text values are inserted with single quotes doubled, so a value like O'Neil
                ' stays inside its SQL literal. The filial goes through Val, so "12" gives 12 and
                ' "12A" also gives 12. mteCandidato = 0 is a fixed part of the filter. This case
                ' uses the CRI_MatrExt list type instead of the character type.
                PL1.Sql = "MATRICULA_EXTERNA WHERE mteCodEmpresa = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "' and mteNroFilial = " & Val(TxDetalhe(7).Text) & " and mteCodAgrupMatr = '" & Replace(slAgrupMatr, "'", "''") & "' and mteCandidato =0"
                PL1.SqlOrdCod = "ORDER BY mteNroMatrExterno ASC"
                PL1.SqlOrdAlfa = "ORDER BY mteNomeExtenso ASC"
            Case 11 ' Situacao do Funcionario
                ' Cases 11 and 13 set only a numeric type, a title and a bare source name, with no
                ' columns, filter or ordering.
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Numerico
                PL1.Titulo = "Situação"
                PL1.Sql = "SITUACAO"
            Case 12 'Centro de Custo
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Centro de Custo"
                PL1.Campo1 = "ccuCodCentroCusto"
                PL1.Campo2 = "ccuDenominacao"
                ' Cost-centre rows are filtered by the company in P_EmpCCusto, not by the login
                ' company used for registrations.
                PL1.Sql = "CENTRO_CUSTO WHERE ccuCodEmpresa='" & Replace(CR77Lib.P_EmpCCusto, "'", "''") & "'"
                PL1.SqlOrdCod = "ORDER BY ccuCodCentroCusto ASC"
                PL1.SqlOrdAlfa = "ORDER BY ccuDenominacao ASC"

            Case 13 ' Cod. de Mao de Obra
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Numerico
                PL1.Titulo = "Cód. de Mão de Obra"
                PL1.Sql = "MAOOBRA"

            Case 14  'Código do Projeto
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Projetos"
                PL1.Campo1 = "prjCodProjeto"
                PL1.Campo2 = "prjDenominacao"
                PL1.Sql = "PROJETO"

                PL1.SqlOrdCod = "ORDER BY prjCodProjeto ASC"
                PL1.SqlOrdAlfa = "ORDER BY prjDenominacao ASC"
            Case 15
                ' Activities are listed per project, so the project code in box 49 is required. It
                ' is used, with quotes doubled, to filter PROJETO_ATIVIDADE, and enabled rows only
                ' are kept.
                If Trim(TxDetalhe(49).Text) = "" Then
                    MsgBox6("Informe um projeto no campo Código do Projeto!", MsgBoxStyle.Critical, "Crítica")
                    Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
                    Return
                End If

                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Projetos/Atividades"
                ' This case also sets column captions through TituloCol1 and TituloCol2.
                PL1.TituloCol1 = "Cód.Atividade"
                PL1.TituloCol2 = "Denominação"
                PL1.Campo1 = "CodAtividade"
                PL1.Campo2 = "Denominacao"

                slSQL = "PROJETO_ATIVIDADE WHERE CodProjeto='" & Replace(TxDetalhe(49).Text, "'", "''") & "'"
                slSQL = slSQL & " AND (Habilitado = 0 OR Habilitado Is Null)"

                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY  CodAtividade ASC"
                PL1.SqlOrdAlfa = "ORDER BY  Denominacao ASC"

            Case 16 'Autorizador - Global
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Autorizadores"
                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Denominacao"

                slSQL = "FIN_AUTPAGTIT WHERE (Habilitado = 0 OR Habilitado is Null)"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Denominacao ASC"
            Case 17  ' Usr
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Usuário"

                PL1.Campo1 = "Codigo"
                PL1.Campo2 = "Nome"

                ' Users are filtered on Situacao rather than Habilitado, with the same 0-or-NULL
                ' rule.
                slSQL = "SIS_USUARIO WHERE (Situacao = 0 OR Situacao is Null)"
                PL1.Sql = slSQL

                PL1.SqlOrdCod = "ORDER BY Codigo ASC"
                PL1.SqlOrdAlfa = "ORDER BY Nome ASC"

            Case 18 'Patrimonio Afetacao de CCusto
                PL1.Tipo = CRPLst80.crEnumTipoPickList.CRI_Caracter
                PL1.Titulo = "Patrimônio Afetação"
                PL1.Campo1 = "ccuCodCentroCusto"
                PL1.Campo2 = "ccuDenominacao"
                ' Uses the same source and company filter as case 12 but adds ccuCodPatrAfetacao
                ' as a third returned column.
                PL1.Campo3 = "ccuCodPatrAfetacao"
                PL1.Sql = "CENTRO_CUSTO WHERE ccuCodEmpresa='" & Replace(CR77Lib.P_EmpCCusto, "'", "''") & "'"
                PL1.SqlOrdCod = "ORDER BY ccuCodCentroCusto ASC"
                PL1.SqlOrdAlfa = "ORDER BY ccuDenominacao ASC"
        End Select
        ' Reached for every index that passed its checks. The pick list opens with the properties
        ' set above.
        PL1.Ativa()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Any run-time error in a branch jumps to TrataErro, which reports it and resumes at
    ''' TrataSaida so the pointer goes back to default. Branches that use Exit Sub skip TrataSaida.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo TrataErro

        Select Case button.Key

            '''''''''''''''''''''''''''''''''''''''''
            'SAIR
            '''''''''''''''''''''''''''''''''''''''''
            Case "SAI"
                ' The form is unloaded and the handler exits at once, so nothing after the Select
                ' runs.
                Unload6(Me)
                Exit Sub

                '''''''''''''''''''''''''''''''''''''''''
                'EDITA
                '''''''''''''''''''''''''''''''''''''''''
            Case "EDITA"
                ' Editing unlocks the fields and switches the toolbar button states. Cancel
                ' reverses this by clearing and relocking the fields.
                sBloqueiaCampos(False)
                CRTBAR1.CR_SetBarra("2211100")

                '''''''''''''''''''''''''''''''''''''''''
                'CANCELA
                '''''''''''''''''''''''''''''''''''''''''
            Case "CANCELA"
                Call sLimpaCampos()
                sBloqueiaCampos(True)
                CRTBAR1.CR_SetBarra("2222200")

                '''''''''''''''''''''''''''''''''''''''''
                'EXCLUI
                '''''''''''''''''''''''''''''''''''''''''
            Case "EXCLUI"
                ' When CR_f76ChecaUsrPriv returns False for the delete privilege, the handler
                ' exits with no message of its own.
                If CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.CRI_Excluir, 0) = False Then
                    Exit Sub
                End If

                ' vbYesNo with vbDefaultButton2 makes No the default, and 6 is the Yes result, so
                ' deletion runs only on an explicit Yes.
                If CR77Lib.oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = 6 Then
                    Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

                    With oMovDetalhe
                        ' No field is copied from the boxes before Exclui, so it works on whatever
                        ' oMovDetalhe already holds from loading.
                        .Exclui()

                        If .Retorno = 0 Then
                            ' The audit line is built from the object's key fields, joined as
                            ' date-time, company, competence, species and line number.
                            CR77Lib.oAudit.CR_Registra("Títulos a Pagar/Exclui Detalhe/Data-Hora " & .ID_DATA_GERACAO & "-" & .ID_HORA_GERACAO & " /Empresa " & .ID_EMP_CODIGO_HUMANUS & " /Competência " & .ID_COMPETENCIA & " /Especie " & .ID_ESPECIE_PAGAMENTO & " /Linha " & .ID_LINHA)
                            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.Refresh)
                            Call sLimpaCampos()
                            ' After a delete, the form is cleared and Form_Load runs again,
                            ' because the deleted detail can no longer be reloaded.
                            Call Form_Load()
                        End If
                    End With
                End If

                '''''''''''''''''''''''''''''''''''''''''''''
                'SALVA
                '''''''''''''''''''''''''''''''''''''''''''''
            Case "SALVA"
                ' Saving requires the change privilege. A False result exits before any validation
                ' or copying.
                If CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.CRI_Alterar, 0) = False Then
                    Exit Sub
                End If

                'TESTA O CAMPO
                If Trim(TxDetalhe(31).Text) <> "I" And Trim(TxDetalhe(31).Text) <> "G" Then
                    MsgBox6("O 'Tipo do Fornecedor' está estpa diferente de I-Individual ou G_Global!", MsgBoxStyle.Critical, "Crítica")
                    Exit Sub
                End If

                With oMovDetalhe

                    ' Each property is filled from a fixed box index, so the box numbering and
                    ' this mapping must change together. The afetação code is read from box 68
                    ' between boxes 52 and 53.
                    .ID_DATA_GERACAO = TxDetalhe.Item(0).Text
                    .ID_HORA_GERACAO = TxDetalhe.Item(1).Text
                    .ID_EMP_CODIGO_HUMANUS = TxDetalhe.Item(2).Text
                    .ID_EMP_RAZAO_SOC_HUMANUS = TxDetalhe.Item(3).Text
                    .ID_EMP_COD_FIN_CONTABIL = TxDetalhe.Item(4).Text
                    .ID_EMP_RAZAO_SOC_FIN_CONT = TxDetalhe.Item(5).Text
                    .ID_EMP_SUP_FIN_CONTABIL = TxDetalhe.Item(6).Text
                    .ID_FILIAL_CODIGO_HUMANUS = TxDetalhe.Item(7).Text
                    .ID_FILIAL_DENOMINACAO_HUMANUS = TxDetalhe.Item(8).Text
                    .ID_FILIAL_COD_FIN_CONTABIL = TxDetalhe.Item(9).Text
                    .ID_FILIAL_SUP_FIN_CONTABIL = TxDetalhe.Item(10).Text
                    .ID_COMPETENCIA = TxDetalhe.Item(11).Text
                    .ID_ESPECIE_PAGAMENTO = TxDetalhe.Item(12).Text
                    .ID_ESPECIE_PAGAMENTO_DENOM = TxDetalhe.Item(13).Text
                    .ID_SIGLA_AREA = TxDetalhe.Item(14).Text
                    .ID_SIGLA_PAGAMENTO = TxDetalhe.Item(15).Text
                    .ID_TITULO = TxDetalhe.Item(16).Text
                    .ID_SERIE = TxDetalhe.Item(17).Text
                    .ID_CALENDARIO = TxDetalhe.Item(18).Text
                    .ID_CALENDARIO_DENOMINACAO = TxDetalhe.Item(19).Text
                    .ID_FLOUT = TxDetalhe.Item(20).Text
                    .ID_FLOUT_SINAL = TxDetalhe.Item(21).Text
                    .ID_FLOUT_A_P = TxDetalhe.Item(22).Text
                    .ID_NATUREZA_DESPESA = TxDetalhe.Item(23).Text
                    .ID_NATUREZA_DESPESA_DENOM = TxDetalhe.Item(24).Text
                    .ID_DATA_EMISSAO = TxDetalhe.Item(25).Text
                    .ID_DATA_VENCIMENTO = TxDetalhe.Item(26).Text
                    .ID_INVOICE = TxDetalhe.Item(27).Text
                    .ID_STATUS_TITULO = TxDetalhe.Item(28).Text
                    .ID_STATUS_TITULO_DENOMINACAO = TxDetalhe.Item(29).Text
                    .ID_LINHA = TxDetalhe.Item(30).Text
                    .ID_TIPO_FORNECEDOR = TxDetalhe.Item(31).Text
                    .ID_FORNECEDOR_CODIGO = TxDetalhe.Item(32).Text
                    .ID_TIPO_PESSOA_COLABORADOR = TxDetalhe.Item(33).Text
                    .ID_MATRICULA_COLABORADOR = TxDetalhe.Item(34).Text
                    .ID_CPF_COLABORADOR = TxDetalhe.Item(35).Text
                    .ID_SITUACAO_COLABORADOR = TxDetalhe.Item(36).Text
                    .ID_SIT_COLAB_DENOMINACAO = TxDetalhe.Item(37).Text
                    .ID_RAZAO_SOCIAL_FORNECEDOR = TxDetalhe.Item(38).Text
                    .ID_NATUREZA_LANCAMENTO = TxDetalhe.Item(39).Text
                    .ID_CONTA_CONTABIL = TxDetalhe.Item(40).Text
                    .ID_CLASSE_FINANCEIRA_CODIGO = TxDetalhe.Item(41).Text
                    .ID_CENTRO_CUSTO_CODIGO = TxDetalhe.Item(42).Text
                    .ID_CENTRO_CUSTO_DENOMINACAO = TxDetalhe.Item(43).Text
                    .ID_HISTORICO_CONTABIL = TxDetalhe.Item(44).Text
                    .ID_MAOOBRA_CODIGO = TxDetalhe.Item(45).Text
                    .ID_MAOOBRA_DENOMINACAO = TxDetalhe.Item(46).Text
                    .ID_TIME_CODIGO = TxDetalhe.Item(47).Text
                    .ID_TIME_DENOMINACAO = TxDetalhe.Item(48).Text
                    .ID_PROJETO_CODIGO = TxDetalhe.Item(49).Text
                    .ID_PROJETO_DENOMINACAO = TxDetalhe.Item(50).Text
                    .ID_PROJETO_ATIVIDADE_CODIGO = TxDetalhe.Item(51).Text
                    .ID_PROJETO_ATIVIDADE_DENOM = TxDetalhe.Item(52).Text
                    .ID_PATR_AFETACAO_CODIGO = TxDetalhe.Item(68).Text
                    .ID_VALOR = TxDetalhe.Item(53).Text
                    .ID_MOEDA = TxDetalhe.Item(54).Text
                    .ID_APROVADOR_CODIGO = TxDetalhe.Item(55).Text
                    .ID_APROVADOR_DENOMINACAO = TxDetalhe.Item(56).Text
                    .ID_APROVADOR_EMAIL = TxDetalhe.Item(57).Text
                    .ID_USR_HUMANUS_GERADOR = TxDetalhe.Item(58).Text
                    .ID_USR_HUMANUS_GERADOR_DENOM = TxDetalhe.Item(59).Text
                    .ID_USR_HUMANUS_GERADOR_EMAIL = TxDetalhe.Item(60).Text
                    ' The error text and system date boxes are copied back as well, so whatever
                    ' they display is sent with the save.
                    .ID_TEXTO_ERRO = TxDetalhe.Item(61).Text
                    .ID_DATA_SYSTEM = TxDetalhe.Item(62).Text

                    ' BuscaChave runs after every field is set, then Salva is called with 2. A
                    ' non-zero Retorno leaves the typed values in place and writes no audit entry.
                    .BuscaChave()
                    .Salva(2)
                    If .Retorno = 0 Then
                        ' The audit text uses the same key layout as the delete entry but is
                        ' labelled as an edit.
                        CR77Lib.oAudit.CR_Registra("Títulos a Pagar/Edita Detalhe/Data-Hora " & .ID_DATA_GERACAO & "-" & .ID_HORA_GERACAO & " /Empresa " & .ID_EMP_CODIGO_HUMANUS & " /Competência " & .ID_COMPETENCIA & " /Especie " & .ID_ESPECIE_PAGAMENTO & " /Linha " & .ID_LINHA)
                        CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.Refresh)
                        Call sLimpaCampos()
                        ' After a successful save, the fields are cleared and the detail is read
                        ' again, so the screen shows what was stored.
                        Call sCarregaDet()
                    End If
                End With

        End Select

TrataSaida:
        ' Reached when the Select ends normally or after an error, and returns the pointer to
        ' default.
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        ' The error number and description go to CR_ExibeErros with a critical style. Resume
        ' TrataSaida clears the error state before the pointer is reset.
        x = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume TrataSaida
    End Sub
End Class
