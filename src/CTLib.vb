Imports ADODB 'PROVIDER
Imports VB = Microsoft.VisualBasic
Imports VBLibrary

Module CTLib

    Public F_TrRubSubGrupo As Boolean 'Flag utilizado para identificar a origem da chamada da rotina de visualizacao/edicao de historico
    Public F_Opcoes As TD_Opcoes
    Public PE_Priv As TD_Privilegio

    Public CT_Rec() As TD_Recurso
    'Parametros para Classe rotina do TRCTM180
    Public M_dDtIniVig
    Public M_dDtFimVig
    Public M_dDtPagto

    Public I_fLoadOK As Short
    Public I_iLoadMod As Short
    Public I_fLoadErro As Short
    Public I_iIdxMod As Short
    Public F_fFolhaSelec As Boolean 'Variavel global usada para informar se foi ou nao selecionada uma folha no modulo de RI C221
    'Variaveis para receber/retornar valores pelo progMaster Cad. Pagto/Proventos - TRX0001
    'Codigos das Caracteristicas
    Public F_ctbCaractOrganiz As Short
    Public F_ctbIdCaracFuncTipoSalar As Short
    Public F_ctbIdCaracFuncCodReceb As Short
    Public F_ctbIdCaracFuncTipoPessoa As Short
    Public F_ctbIdCaracFuncCodMaoObra As Short
    'Variaveis para receber/retornar valores pelo progMaster Cad. Subgrupo/Contas Estrut.Mestra - TGC0001
    Public F_ctbCodPlanoContas As String = ""
    Public F_ctbNomePlanoContas As String = ""
    Public F_ctbCodContaEstrutMestra As String = ""
    Public F_ctbParticipaManad As String = ""
    Public F_ctbCodContabilManad As String = ""
    Public F_ctbUsrPriv As String = ""
    Public F_gcoCodSubGrupo As Short
    Public F_gcoCodContaEstrutMestra As String = ""
    Public F_gcoDenomSubGrupo As String = ""
    Public F_gcoDenomContaEstrutMestra As String = ""
    Public F_gcoReserva As String = ""
    Public F_gcoPercentual As Single
    'Variaveis para receber/retornar valores pelo progMaster Cad. Centro de Custos - TCH0005
    Public F_ratCodIndic As String = ""
    Public F_ratNomeIndic As String = ""
    'Variaveis para receber/retornar valores pelo progMaster Cad. Cotacoes - TCU0001
    Public F_DataCotacao As Object 'Primeira Data Entrada = Data Inicial
    Public F_ValorCotacao As Double
    Public F_MultCotacao As Double
    Public F_DivCotacao As Double
    'Variaveis para receber/retornar valores pelo progMaster Cad. Tipos de Lancamentos - TRA0006
    Public F_tplCodPlanoContas As String = ""
    Public F_tplDenominacao As String = ""
    Public F_tplPlanoPermanente As String = ""
    Public F_hisCodHistorico As Short
    Public F_hisDenominacao As String = ""
    Public F_cplCodComplHistorico As Short
    Public F_cplDenominacao As String = ""

    Public P_ModoOperacao As Short '1-Insercao, 2-Alteracao/Exclusao
    Public P_CodRetorno As Short
    Public P_CstGlb As String = ""   'Constante global usada no modo de insercao/alteracao/exclusao

    'variaveis para armazenar o codigo e denominacao do historico contabil/operacao
    Public F_ctaCodHistorico As Short
    Public F_ctaDenHistorico As String = ""
    'variaveis para armazenar o codigo e denominacao do complemento de historico contabil/operacao
    Public F_ctaCodComplHistorico As Short
    Public F_ctaDenComplHistorico As String = ""
    'Parametros para Emissores CR (Relatorios)
    Public RT_lCompetencia As Integer
    'VARIAVEIS USADAS PARA INICIALIZAR DATAS DE INICIO DE VIGENCIA DO A221 E A222
    Public RT_dDtIniVig
    Public RT_dDtFimVig
    'Parametros para gerador de integracao financeira
    Public RT_sCodEmpresa As String = ""
    Public RT_iFolhaComplem As Short
    Public RT_sTpFolha As String = "" '1-Normal, 2-13., 3-Complementar
    Public RT_iTipoFlCalc As Short
    Public RT_sNomeFolha As String = ""

    'Parametros para o relatorio C221
    Public oOpcMgr As New CROpcMgr80.CRGerenciadorOpcoes
    Public CT_iTipoResumo As Short
    Public CT_sTitResumo As String = ""
    Public CT_CodTabela As String = ""
    Public CT_DenTabela As String = ""
    Public CT_CodCalend As String = ""
    Public CT_DescrCalend As String = ""
    Public CT_CodEspecie As String = ""
    Public CT_TipoRateioProjeto As Short
    Public CT_RateioProjetoLotac As Short
    Public CT_TipoContabilização As Short

    'Declaracao de strings para caminho de integracao financeira via tela em ASP
    Public sDataGer As String = ""
    Public sHora_Geracao As String = ""
    Public sFilial_Codigo_Humanus As String = ""
    Public sCompetencia As String = ""
    Public sEspecie_Pagamento As String = ""
    Public sTitulo As String = ""
    Public gsDiretorio As String = ""

    'Modos de edicao das telas de cadastro (mesmos valores de P_ModoOperacao)
    Public Const I_RNULL As Short = 0
    Public Const I_INCLUI As Short = 1
    Public Const I_EDITA As Short = 2

    'Opcoes do modulo lidas na carga da MDI
    Public Structure TD_Opcoes
        Dim VincEspFolhaUsr As Boolean
    End Structure

    'Privilegios individuais do usuario por recurso, lidos em CT_fVerificaAcesso
    Public Structure TD_Privilegio
        Dim PlConta As String
        Dim HistContab As String
        Dim ComplHist As String
        Dim IntegrFin As String
        Dim CadAux As String
        Dim CalPagto As String
        Dim EspPagto As String
        Dim EstrContab As String
        Dim ContabRubr As String
        Dim GerIntegrFin As String
        Dim EdcIntegrFin As String
    End Structure

    'Recurso do sistema e o privilegio do usuario nele
    Public Structure TD_Recurso
        Dim CodRecurso As String
        Dim Privilegio As String
    End Structure

    '--------------------------------------------------------------------------------------------------------
    'VERIFICA TODAS AS PERMISSOES DE ACESSO AO SISTEMA
    '--------------------------------------------------------------------------------------------------------
    Function CT_fVerificaAcesso() As Boolean

        Dim iRetorno As Short
        Dim iRetCad As Short
        Dim I As Short

        On Error GoTo TrataErro

        Dim oSegMgr As New CRSegMgr80.RecursoSistema
        'Atribui True a funcao
        CT_fVerificaAcesso = True

        ' A user level of 0 skips every check: nothing is disabled, PE_Priv is left untouched, and
        ' the function returns True.
        If HSIS.UsrNivel = 0 Then GoTo SaidaVerificaAcesso

        ' Gives 22 slots, indexes 0 to 21. The index order sets the order of the later permission
        ' loop, and that loop depends on it.
        ReDim CT_Rec(21)

        ' Every slot starts with the user's level privilege, so any resource the security manager
        ' does not return falls back to that level.
        For I = 0 To 21
            CT_Rec(I).Privilegio = HSIS.UsrPrivilegioNivel
            VB6Methods.DoEvents6()
        Next I
        ' Only the slots given a code here can match a Case in the later loops. A slot left
        ' without a code is skipped.
        VB6Methods.DoEvents6()
        CT_Rec(0).CodRecurso = "CADASTRO" 'Privilegio de Cadastros
        CT_Rec(1).CodRecurso = "PLNCONTA" 'Privilegio de Plano de Contas
        CT_Rec(2).CodRecurso = "HSTCONTA" 'privilegio de Historico Contabil
        CT_Rec(3).CodRecurso = "CPLHIST"  'Privilegio de Complemento de Historico contabil
        CT_Rec(4).CodRecurso = "APROP"    'Privilegio de Apropiacao
        CT_Rec(5).CodRecurso = "APPROJ"   'Privilegio de Apropiacao por Projeto
        CT_Rec(6).CodRecurso = "APCCUSTO" 'Privilegio de Apropiacao por Centro de Custo
        CT_Rec(7).CodRecurso = "RATEIO"   'Privilegio de Rateio por Centro de Custo
        CT_Rec(8).CodRecurso = "CONTABIL" 'Privilegio de Contabilizacao
        CT_Rec(9).CodRecurso = "ESTRUT"   'Privilegio de Estrutura Contábil
        CT_Rec(10).CodRecurso = "CTBRUBR"  'Privilegio de Contabilizacao por Rubrica
        CT_Rec(11).CodRecurso = "GERACAO"  'Privilegio de Geracao de Contabilizacao
        CT_Rec(12).CodRecurso = "RELEXP"   'Privilegio de Relatorios/Exportações
        CT_Rec(13).CodRecurso = "MOVCONT"  'Privilegio de Movimentação Contabil
        CT_Rec(14).CodRecurso = "INTEGRFIN" 'Privilegio de Integracao Financeira
        CT_Rec(15).CodRecurso = "CADAUX"   'Privilegio de Cadastros Auxiliares
        CT_Rec(16).CodRecurso = "CALPAGTO" 'Privilegio de Calendario de Pagto
        CT_Rec(17).CodRecurso = "ESPPAGTO" 'Privilegio de Especies
        CT_Rec(18).CodRecurso = "INTEGRFIN" 'Privilegio de Integracao Financeira
        CT_Rec(19).CodRecurso = "GERINTEGR" 'Privilegio de Geração de Integração
        CT_Rec(21).CodRecurso = "EDCINTEGR"

        With oSegMgr
            .CustomID = HSIS.CustomID
            .NroModulo = HSIS.NroModulo
            .CodUsuario = HSIS.UsrNome
            .BuscaRecurso(CRSegMgr80.crEnumModoBusca.crBuscaModulo)
            ' A return of 2 refuses the whole module. This exits before any menu is touched, and
            ' the cleanup still runs.
            If .Retorno = 2 Then 'Sem acesso ao modulo
                CT_fVerificaAcesso = False
                GoTo SaidaVerificaAcesso
            End If
            ' A return of 0 means an item was found. Each found item overrides the default
            ' privilege of the slot with the same code, and any other return value ends the loop.
            Do While .Retorno = 0
                Select Case .ItemID
                    Case "CADASTRO"
                        CT_Rec(0).Privilegio = .PrivilegioIndividual

                    Case "PLNCONTA"
                        CT_Rec(1).Privilegio = .PrivilegioIndividual

                    Case "HSTCONTA"
                        CT_Rec(2).Privilegio = .PrivilegioIndividual

                    Case "CPLHIST"
                        CT_Rec(3).Privilegio = .PrivilegioIndividual

                    Case "APROP"
                        CT_Rec(4).Privilegio = .PrivilegioIndividual

                    Case "APPROJ"
                        CT_Rec(5).Privilegio = .PrivilegioIndividual

                    Case "APCCUSTO"
                        CT_Rec(6).Privilegio = .PrivilegioIndividual

                    Case "RATEIO"
                        CT_Rec(7).Privilegio = .PrivilegioIndividual

                    Case "CONTABIL"
                        CT_Rec(8).Privilegio = .PrivilegioIndividual

                    Case "ESTRUT"
                        CT_Rec(9).Privilegio = .PrivilegioIndividual

                    Case "CTBRUBR"
                        CT_Rec(10).Privilegio = .PrivilegioIndividual

                    Case "GERACAO"
                        CT_Rec(11).Privilegio = .PrivilegioIndividual

                    Case "RELEXP"
                        CT_Rec(12).Privilegio = .PrivilegioIndividual

                    Case "MOVCONT"
                        CT_Rec(13).Privilegio = .PrivilegioIndividual

                    ' This case writes slot 14 and slot 18, which share the same code.
                    Case "INTEGRFIN"
                        CT_Rec(14).Privilegio = .PrivilegioIndividual
                        CT_Rec(18).Privilegio = .PrivilegioIndividual

                    Case "CADAUX"
                        CT_Rec(15).Privilegio = .PrivilegioIndividual

                    Case "CALPAGTO"
                        CT_Rec(16).Privilegio = .PrivilegioIndividual

                    Case "ESPPAGTO"
                        CT_Rec(17).Privilegio = .PrivilegioIndividual

                    Case "GERINTEGR"
                        CT_Rec(19).Privilegio = .PrivilegioIndividual

                    Case "EDCINTEGR"
                        CT_Rec(21).Privilegio = .PrivilegioIndividual

                End Select
                .BuscaProximo(CRSegMgr80.crEnumModoBusca.crBuscaModulo)
                VB6Methods.DoEvents6()
            Loop
        End With
        'Loop para desabilitar menus que o usuario nao tem permissao
        For I = 0 To 21
            Select Case CT_Rec(I).CodRecurso
                ' Denying the whole Cadastros menu is enough here. The Cadastros items below
                ' (PLNCONTA to ESPPAGTO) then skip their own checks, but they still copy their
                ' privilege into PE_Priv.
                Case "CADASTRO" 'Privilegio de Cadastros
                    'Verifica privilegio do usuario em relacao aos Cadastros do modulo
                    If CR_f76ChecaUsrPriv(CT_Rec(I).Privilegio, CR_PvNead, 1) = False Then
                        FMDI.mnuCadastros.Enabled = False
                        iRetorno = 1
                        iRetCad = 1
                    Else
                        iRetorno = 0
                        iRetCad = 0
                    End If
                Case "PLNCONTA" 'Privilegio de Plano de Contas
                    PE_Priv.PlConta = CT_Rec(I).Privilegio
                    If iRetorno = 0 Then
                        If CR_f76ChecaUsrPriv(PE_Priv.PlConta, CR_PvNead, 1) = False Then
                            FMDI.mnuCadOpc(0).Enabled = False
                        End If
                    End If
                Case "HSTCONTA" 'privilegio de Historico Contabil
                    PE_Priv.HistContab = CT_Rec(I).Privilegio
                    If iRetorno = 0 Then
                        If CR_f76ChecaUsrPriv(PE_Priv.HistContab, CR_PvNead, 1) = False Then
                            FMDI.mnuCadOpc(1).Enabled = False
                        End If
                    End If
                Case "CPLHIST"  'Privilegio de Complemento de Historico contabil
                    PE_Priv.ComplHist = CT_Rec(I).Privilegio
                    If iRetorno = 0 Then
                        If CR_f76ChecaUsrPriv(PE_Priv.ComplHist, CR_PvNead, 1) = False Then
                            FMDI.mnuCadOpc(2).Enabled = False
                        End If
                    End If
                ' This case is reached twice, for slot 14 and slot 18. Both slots hold the same
                ' individual privilege, so the second pass sets PE_Priv.IntegrFin to the same value.
                Case "INTEGRFIN" 'Privilegio de Integracao Financeira
                    PE_Priv.IntegrFin = CT_Rec(I).Privilegio
                    If iRetCad = 0 Then
                        If CR_f76ChecaUsrPriv(PE_Priv.IntegrFin, CR_PvNead, 1) = False Then
                            FMDI.mnuCadOpc(4).Enabled = False
                        End If
                    End If
                Case "CADAUX" 'Privilegio de Cadastros Auxiliares
                    PE_Priv.CadAux = CT_Rec(I).Privilegio
                    If iRetCad = 0 Then
                        If CR_f76ChecaUsrPriv(PE_Priv.CadAux, CR_PvNead, 1) = False Then
                            FMDI.mnuCadAuxOpc(0).Enabled = False
                        End If
                    End If
                Case "CALPAGTO" 'Privilegio de Calendario de Pagto
                    PE_Priv.CalPagto = CT_Rec(I).Privilegio
                    If iRetCad = 0 Then
                        If CR_f76ChecaUsrPriv(PE_Priv.CalPagto, CR_PvNead, 1) = False Then
                            FMDI.mnuCadAuxOpc(1).Enabled = False
                        End If
                    End If
                Case "ESPPAGTO" 'Privilegio de Especies
                    PE_Priv.EspPagto = CT_Rec(I).Privilegio
                    If iRetCad = 0 Then
                        If CR_f76ChecaUsrPriv(PE_Priv.EspPagto, CR_PvNead, 1) = False Then
                            FMDI.mnuCadAuxOpc(2).Enabled = False
                        End If
                    End If
                Case "APROP" 'Privilegio de Apropiacao
                    ' Denying Apropriacao also disables the toolbar shortcuts of its three
                    ' children, because those buttons are not under the disabled menu.
                    If CR_f76ChecaUsrPriv(CT_Rec(I).Privilegio, CR_PvNead, 1) = False Then
                        'Nao possui privilegios na opcao de movimentacao/Apropiacao
                        FMDI.mnuApropRat.Enabled = False
                        ' Toolbar buttons are looked up by key. A key that does not exist raises
                        ' an error, which sends control to TrataErro and makes the function return
                        ' False. By that point some menus may already be disabled.
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("APRPROJ").Enabled = False
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("APRCCUSTO").Enabled = False
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("RATMOV").Enabled = False
                        iRetorno = 1
                    Else
                        iRetorno = 0
                    End If
                Case "APPROJ" 'Privilegio de Apropiacao por Projeto (Apropriacao de Pessoal)
                    ' When the parent is denied, the child's button is disabled again and its menu
                    ' item is left alone, since the parent menu is already off.
                    If iRetorno = 0 Then 'Se usuario tem acesso a Apropriacao Geral, entao verifica acesso a apropiacao
                        If CR_f76ChecaUsrPriv(CT_Rec(I).Privilegio, CR_PvNead, 1) = False Then
                            'Nao possui privilegios para Aropiacao de Pessoal
                            FMDI.mnuApropOpc(0).Enabled = False
                            CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("APRPROJ").Enabled = False
                        End If
                    Else 'Usuario sem acesso a Apropiacao Geral
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("APRPROJ").Enabled = False
                    End If
                Case "APCCUSTO" 'Privilegio de Apropiacao por Centro de Custo
                    If iRetorno = 0 Then 'Se usuario tem acesso a Apropriacao Geral, entao verifica acesso a apropiacao
                        If CR_f76ChecaUsrPriv(CT_Rec(I).Privilegio, CR_PvNead, 1) = False Then
                            'Nao possui privilegios para Apropiacao por centro de custo
                            FMDI.mnuApropOpc(2).Enabled = False
                            CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("APRCCUSTO").Enabled = False
                        End If
                    Else 'Usuario sem acesso a Apropiacao Geral
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("APRCCUSTO").Enabled = False
                    End If
                Case "RATEIO" 'Privilegio de Rateio por Centro de Custo
                    If iRetorno = 0 Then 'Se usuario tem acesso a Apropriacao Geral, entao verifica acesso a apropiacao
                        If CR_f76ChecaUsrPriv(CT_Rec(I).Privilegio, CR_PvNead, 1) = False Then
                            'Nao possui privilegios para Rateio por centro de custo
                            FMDI.mnuApropOpc(4).Enabled = False
                            FMDI.mnuApropOpc(5).Enabled = False
                            CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("RATMOV").Enabled = False
                        End If
                    Else 'Usuario sem acesso a Apropiacao Geral
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("RATMOV").Enabled = False
                    End If
                ' Denying Contabilizacao disables both toolbar buttons, because the GERACAO and
                ' RELEXP cases below only touch them through their own checks.
                Case "CONTABIL" 'Privilegio de Contabilizacao
                    If CR_f76ChecaUsrPriv(CT_Rec(I).Privilegio, CR_PvNead, 1) = False Then
                        'Nao possui privilegios em contabilização
                        FMDI.mnuContab.Enabled = False
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("GERACTBL").Enabled = False
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("EXPORTA").Enabled = False
                        iRetorno = 1
                    Else
                        iRetorno = 0
                    End If
                Case "ESTRUT"   'Privilegio de Estrutura contabil
                    ' PE_Priv.EstrContab is set only inside this branch. When Contabilizacao is
                    ' denied, it keeps whatever value it held before this call. The same holds for
                    ' ContabRubr, GerIntegrFin and EdcIntegrFin.
                    If iRetorno = 0 Then 'Se usuario tem acesso a Contabilizacao, entao verifica acesso a estrutura
                        'Obtem privilegio para a Estrutura contabil
                        PE_Priv.EstrContab = CT_Rec(I).Privilegio
                        If Not CR_f76ChecaUsrPriv(PE_Priv.EstrContab, CR_PvNead, 1) Then
                            FMDI.mnuContOpc(0).Enabled = False
                        End If
                    End If
                Case "CTBRUBR" 'Privilegio de Contabilizacao por Rubrica de Salario
                    If iRetorno = 0 Then 'Se usuario tem acesso a Contabilizacao, entao verifica acesso a rubr. sal.
                        'Obtem privilegio para a contabilizacao p/ rubr. sal.
                        PE_Priv.ContabRubr = CT_Rec(I).Privilegio
                        If Not CR_f76ChecaUsrPriv(PE_Priv.ContabRubr, CR_PvNead, 1) Then
                            FMDI.mnuContOpc(1).Enabled = False
                        End If
                    End If
                Case "GERACAO"  'Privilegio de Geracao da Contabilizacao
                    If iRetorno = 0 Then 'Se usuario tem acesso a Contabilizacao, entao verifica acesso a geracao
                        If CR_f76ChecaUsrPriv(CT_Rec(I).Privilegio, CR_PvNead, 1) = False Then
                            'Nao possui privilegios na Geracao da Contabilizacao
                            FMDI.mnuContOpc(3).Enabled = False
                            CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("GERACTBL").Enabled = False
                        End If
                    Else 'Usuario sem acesso a Contabilizacao
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("GERACTBL").Enabled = False
                    End If
                Case "RELEXP" 'Privilegio de Relatorios/Exportações.
                    If iRetorno = 0 Then 'Se usuario tem acesso a Contabilizacao, entao verifica acesso a relatorios
                        ' Relatorios/Exportacoes and Movimentacao Contabil are checked against
                        ' CR_PvFull. Every other resource is checked against CR_PvNead.
                        If CR_f76ChecaUsrPriv(CT_Rec(I).Privilegio, CR_PvFull, 1) = False Then
                            'Nao possui privilegios para relatórios/Exportação
                            FMDI.mnuContOpc(5).Enabled = False
                            CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("EXPORTA").Enabled = False
                        End If
                    Else 'Usuario sem acesso a Contabilizacao
                        CType(FMDI, VB6Form).Controls6("Toolbar").Buttons("EXPORTA").Enabled = False
                    End If
                Case "MOVCONT" 'Privilegio de Movimentação Contábil.
                    If iRetorno = 0 Then 'Se usuario tem acesso a Contabilizacao, entao verifica acesso a movimentacao
                        If CR_f76ChecaUsrPriv(CT_Rec(I).Privilegio, CR_PvFull, 1) = False Then
                            'Nao possui privilegios para movimentação contábil
                            FMDI.mnuContOpc(7).Enabled = False
                        End If
                    End If
                Case "GERINTEGR" 'Privilegio de Geração de Integração Financeira
                    If iRetorno = 0 Then 'Se usuario tem acesso a Contabilizacao, entao verifica acesso a geracao
                        PE_Priv.GerIntegrFin = CT_Rec(I).Privilegio
                        If Not CR_f76ChecaUsrPriv(PE_Priv.GerIntegrFin, CR_PvNead, 1) Then
                            'Nao possui privilegios para geração de integração financeira
                            FMDI.mnuIntFin(0).Enabled = False
                        End If
                    End If
                Case "EDCINTEGR"
                    If iRetorno = 0 Then
                        PE_Priv.EdcIntegrFin = CT_Rec(I).Privilegio
                        If Not CR_f76ChecaUsrPriv(PE_Priv.EdcIntegrFin, CR_PvNead, 1) Then
                            FMDI.mnuIntFin(1).Enabled = False
                        End If
                    End If
            End Select
            ' Lets the form process pending messages between items. Any event handled here runs
            ' before the permission check has finished.
            VB6Methods.DoEvents6()
        Next I

' Every exit passes through here: level 0, no module access, normal end and error.
SaidaVerificaAcesso:
        oSegMgr = Nothing
        'Libera a memoria do vetor de recursos do sistema
        VB6ArrayMethods.Erase6(CT_Rec, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Exit Function
TrataErro:
        I = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Verificação de Acesso", 0)
        'ERRO em verificacao de acesso / recurso. Impossivel continuar.
        CT_fVerificaAcesso = False
        Resume SaidaVerificaAcesso
    End Function


End Module
