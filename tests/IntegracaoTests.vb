Imports System.Reflection
Imports System.Windows.Forms
Imports CR77LibLogin

''' <summary>
''' Integração Financeira: generating the accounts-payable titles from the allocated payroll.
''' </summary>
Public Class IntegracaoTests
    Implements IDisposable

    ''' <summary>The main window that GeraPorProjeto shows goes: disposed, since closing it would end the session.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each m In Application.OpenForms.OfType(Of ZentaRia.MDIZentaRia).ToList()
            m.Dispose()
        Next
    End Sub

    ''' <summary>Runs a statement with its values bound to the ? markers.</summary>
    Friend Shared Function Executa(ByVal pSql As String, ByVal ParamArray pValores() As Object) As ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = HSIS.BDConexao
        cmd.CommandText = pSql
        For Each v As Object In pValores
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, v))
        Next
        Return cmd.Execute()
    End Function

    Friend Shared Function Valor(ByVal pSql As String, ByVal ParamArray pValores() As Object) As Object
        Dim rs As ADODB.Recordset = Executa(pSql, pValores)
        If rs.EOF Then Return Nothing
        Return rs.Fields(0).Value
    End Function

    ''' <summary>Calls one of the form's own handlers, as its control would.</summary>
    Friend Shared Sub Chama(ByVal pForm As Object, ByVal pMetodo As String, ByVal ParamArray pArgs() As Object)
        pForm.GetType().GetMethod(pMetodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(pForm, pArgs)
    End Sub

    ''' <summary>
    ''' One company, branch 1, lotação L1 split 60/40 between CC1 and CC2, group 1 subgroup 1 on
    ''' rubric 100 posted to account 2101 of plan PL1, the payroll 0101 of 2024/03 (allocated by
    ''' lotação and to project P1, activity A1) and species ESP1 (titles from 10).
    ''' </summary>
    Friend Shared Sub Cenario()
        BaseTeste.AbreSessao()
        If CR77LibView.FMDI Is Nothing Then CR77LibView.FMDI = New Form
        ' No customisation and no project allocation, whatever an earlier test chose.
        HSIS.CustomID = ""
        CTLib.P_CstGlb = ""
        CTLib.CT_TipoRateioProjeto = 0
        CTLib.CT_TipoContabilização = 0
        For Each t As String In {"GRUPO", "GRUPAMENTO", "GRUPAMENTO_RUBRICA", "GRUPAMENTO_CONTABILIZACAO", "CONTA_ESTRUTURA", "CONTA_CONTABIL",
                                 "FIN_ESPECIE_PAGTO", "FIN_ESPECIE_PAGTO_FOLHA", "LOTACAO", "MAPA_CUSTO", "CENTRO_CUSTO", "FICHAFINANC_HEADER",
                                 "FICHAFINANC_DETALHE", "RATEIO_LOTAC", "TIPOFOLHA", "PARAMCALC", "TIPO_PLANO", "SIS_PARAM_GEF",
                                 "MOV_FINANCEIRO_HEADER", "MOV_FINANCEIRO_DETALHE", "CONTABIL_TRAB_PROJ_ATIV_CPAG", "HIST_LOTACAO",
                                 "CONTABIL_TRAB", "LANCAMENTO_CONTABIL", "RATEIO_PROJETO_ATIV"}
            HSIS.BDConexao.Execute("DELETE FROM " & t)
        Next
        Executa("INSERT INTO SIS_PARAM_GEF (TipoGEF, CodEmpresa, NroFilial, NroParam, Valor) VALUES (1, ?, 0, 49, ?), (1, ?, 0, 48, ?), (1, ?, 0, 51, ?), (1, ?, 0, 50, ?)", "001", "PL1", "001", "1", "001", "PL1", "001", "1")
        Executa("INSERT INTO TIPO_PLANO (tplCodEmpresa, tplCodPlanoContas, tplDenominacao, tplHabilitado) VALUES (?, ?, ?, 0)", "001", "PL1", "Plano Geral")
        Executa("INSERT INTO GRUPO (grpCodEmpresa, grpCodGrupo, grpDenominacao) VALUES (?, 1, ?)", "001", "Folha")
        Executa("INSERT INTO GRUPAMENTO (gsgCodEmpresa, gsgCodGrupo, gsgCodSubGrupo, gsgCodGrupamento, gsgDenomGrupamento) VALUES (?, 1, 1, ?, ?)", "001", "N", "Salários")
        Executa("INSERT INTO GRUPAMENTO_RUBRICA (grrCodEmpresa, grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica, grrReferValor, grrFatorMultipl, grrFatorDivisao) VALUES (?, 1, 1, 100, 1, 1, 1)", "001")
        Executa("INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra, cstDenominacao, cstNatureza, cstCaractOrganiz, cstIdCaracFuncTipoSalar, cstIdCaracFuncCodReceb, cstIdCaracFuncTipoPessoa, cstIdCaracFuncCodMaoObra) VALUES (?, ?, ?, ?, ?, 1, 0, 0, 0, 0)", "001", "PL1", "2101", "Salários a pagar", "2")
        Executa("INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe, ccoCaracOrgEmpresa, ccoCodContabilExportado, ccoCodHistorico) VALUES (?, ?, ?, ?, ?, ?, 1)", "001", "PL1", "2101", "01", "000", "210101")
        Executa("INSERT INTO GRUPAMENTO_CONTABILIZACAO (gcoCodEmpresa, gcoCodPlanoContas, gcoCodGrupo, gcoCodSubGrupo, gcoCodContaEstrutMestra, gcoPercentual, gcoReserva) VALUES (?, ?, 1, 1, ?, 100, '')", "001", "PL1", "2101")
        Executa("INSERT INTO FIN_ESPECIE_PAGTO (CodEmpresa, CodEspecie, Denominacao, Habilitado, GeracaoTitulo, GeraHeader, CodEmpresaPlanoContas, CodPlanoContas, CodContaEstruturaMestra, UtilizaCalendario, FloutDtTitulo, NroDiasFlout, SinalFlout, PagtoTitulo, InicNroSeqTitulo, CodFornecedor) VALUES (?, ?, ?, 0, 1, 0, ?, ?, ?, 0, 0, 0, 0, 0, ?, ?)", "000", "ESP1", "Salários", "001", "PL1", "2101", "10", "F1")
        Executa("INSERT INTO FIN_ESPECIE_PAGTO_FOLHA (CodEmpresa, CodEspecie, CodFolha) VALUES (?, ?, ?)", "000", "ESP1", "0101")
        Executa("INSERT INTO TIPOFOLHA (tflCodEmpresa, tflCodFolha, tflDenominRotina, tflTipoFolha) VALUES (?, ?, ?, 1)", "001", "0101", "Mensal")
        Executa("INSERT INTO PARAMCALC (pclCodEmpresa, pclCodFolha, pclDataCompetencia, pclDtInicVigencia, pclDtFimVigencia, pclCaracFolha, pclValidFolha, pclReserva) VALUES (?, ?, 202403, ?, ?, 0, 0, ?)", "001", "0101", "2024-03-01", "2024-03-31", "1")
        Executa("INSERT INTO LOTACAO (lotCodEmpresa, lotCodLotacao, lotDenominacao) VALUES (?, ?, ?)", "001", "L1", "Administração")
        Executa("INSERT INTO CENTRO_CUSTO (ccuCodEmpresa, ccuCodCentroCusto, ccuDenominacao) VALUES (?, ?, ?), (?, ?, ?)", "001", "CC1", "Centro 1", "001", "CC2", "Centro 2")
        Executa("INSERT INTO MAPA_CUSTO (mapCodEmpresa, mapCodLotacao, mapCodCentroCusto, mapParticipacao) VALUES (?, ?, ?, 60), (?, ?, ?, 40)", "001", "L1", "CC1", "001", "L1", "CC2")
        Executa("INSERT INTO FICHAFINANC_HEADER (fihCodEmpresa, fihNroFilial, fihCodLotacao, fihCodPessoa, fihDataCompet, fihTipoFolha, fihTipoFolhaSecund, fihDtInicVigencia, fihDtFimVigencia, fihCaracFolha, fihDataPagto, fihTipoSalario, fihCodRecebimento, fihTipoPessoa, fihCodMaoObra) VALUES (?, 1, ?, 7, 202403, ?, ?, ?, ?, 0, ?, ?, ?, ?, ?)", "001", "L1", "0101", "0101", "2024-03-01", "2024-03-31", "2024-03-31", "M", "1", "E", "MO")
        Executa("INSERT INTO FICHAFINANC_DETALHE (finCodPessoa, finDataCompet, finTipoFolha, finTipoFolhaSecund, finDtInicVigencia, finCaracFolha, finCodigoRubrica, finProcMovIntFin) VALUES (7, 202403, ?, ?, ?, 0, 100, 0)", "0101", "0101", "2024-03-01")
        Executa("INSERT INTO RATEIO_LOTAC (rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, rtlDataCompet, rtlTipoFolha, rtlTipoFolhaSecund, rtlDtInicVigencia, rtlDtFimVigencia, rtlCaracFolha, rtlCodigoRubrica, rtlValorMonetario, rtlValorReferencia, rtlDataPagto) VALUES (?, 1, ?, 7, 202403, ?, ?, ?, ?, 0, 100, 1000.01, 30, ?)", "001", "L1", "0101", "0101", "2024-03-01", "2024-03-31", "2024-03-31")
        Executa("INSERT INTO RATEIO_PROJETO_ATIV (rtpCodEmpresa, rtpCodProjeto, rtpCodAtividade, rtpCodPessoa, rtpTipoFolha, rtpTipoFolhaSecund, rtpDataCompet, rtpDtInicVigencia, rtpDtFimVigencia, rtpCaracFolha, rtpCodigoRubrica, rtpValorReferencia, rtpValorMonetario, rtpDataPagto, rtpCodLotacao) VALUES (?, ?, ?, 7, ?, ?, 202403, ?, ?, 0, 100, 30, 1000.01, ?, ?)", "001", "P1", "A1", "0101", "0101", "2024-03-01", "2024-03-31", "2024-03-31", "L1")
    End Sub

    ''' <summary>Types the competence and marks the species row, as the user does.</summary>
    Friend Shared Sub Seleciona(ByVal pForm As Object)
        pForm.txeCompet.Text = "202403"
        Chama(pForm, "txeCompet_LostFocus")
        pForm.txeCompetF.Text = "202403"
        Chama(pForm, "txeCompetF_LostFocus")
        ' The processing date takes its mask when it gets the focus.
        If pForm.GetType().GetMethod("txeDtProcessamento_GotFocus", BindingFlags.Instance Or BindingFlags.NonPublic) IsNot Nothing Then Chama(pForm, "txeDtProcessamento_GotFocus")
        pForm.txeDtProcessamento.Text = "31032024"
        pForm.grEspPg.Row = 1
        pForm.grEspPg.Col = 0
        Chama(pForm, "grEspPg_DblClick")
    End Sub

    ''' <summary>
    ''' The project allocation that the main window loads from the seed's module option 6/13, with
    ''' which it shows Integração Financeira: scopes 21, 24, 25 and 26 are taken, 19, 20, 22 and 23 refused.
    ''' </summary>
    Private Shared Sub CenarioComProjeto(ByVal pCaractOrganiz As Short)
        Cenario()
        CTLib.CT_TipoRateioProjeto = 1
        Executa("UPDATE CONTA_ESTRUTURA SET cstCaractOrganiz = ?", pCaractOrganiz)
    End Sub

    ''' <summary>
    ''' Account 2101 at scope 25 (an account a labour type): its first row is labour type OUT's,
    ''' 210101; the person's labour type MO has 210102 and class CF2.
    ''' </summary>
    <Fact>
    Public Sub GeraIntegracaoContasPagar()
        CenarioComProjeto(25)
        Executa("UPDATE CONTA_CONTABIL SET ccoCaracFuncCodMaoObra = ?", "OUT")
        Executa("INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe, ccoCaracOrgEmpresa, ccoCaracFuncCodMaoObra, ccoCodContabilExportado, ccoCodHistorico, ccoReserva) VALUES (?, ?, ?, ?, ?, ?, ?, 1, ?)", "001", "PL1", "2101", "02", "000", "MO", "210102", "CF2")
        Dim f As New ZentaRia.f77GeraIntegracaoCPagar
        GeraNaTela(f)

        ' Phase 1: 1000.01 split 60/40, the share that closes 100 taking the remainder.
        Assert.Equal(600.0, CDbl(Valor("SELECT cttValor FROM CONTABIL_TRAB_PROJ_ATIV_CPAG WHERE cttCodCentroCusto = ?", "CC1")))
        Assert.Equal(400.01, CDbl(Valor("SELECT cttValor FROM CONTABIL_TRAB_PROJ_ATIV_CPAG WHERE cttCodCentroCusto = ?", "CC2")), 2)
        ' Phase 2: one detail a cost centre under title 11, on the account and class of the person's
        ' labour type, and the species now numbers from 11.
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = ? AND ID_CONTA_CONTABIL = ? AND ID_CLASSE_FINANCEIRA_CODIGO = ?", "11", "210102", "CF2")))
        Assert.Equal(1000.01, CDbl(Valor("SELECT ID_VALOR_TOTAL_TITULO FROM MOV_FINANCEIRO_HEADER WHERE ID_TITULO = ?", "11")), 2)
        Assert.Equal("11", "" & Valor("SELECT InicNroSeqTitulo FROM FIN_ESPECIE_PAGTO WHERE CodEspecie = ?", "ESP1"))
        ' Phase 3: the payroll detail is marked integrated.
        Assert.Equal(1, CInt(Valor("SELECT finProcMovIntFin FROM FICHAFINANC_DETALHE WHERE finCodPessoa = 7")))
        Assert.Equal({f.Caption}, BaseTeste.Dialogos)
    End Sub

    ''' <summary>
    ''' Both forms, species ESP1 (expense nature ND1) and ESP2 (titles from 20, no name) ticked: the
    ''' error in ESP2's lines, after ESP1's title is done, stops the run and undoes it, each species
    ''' getting its own number back.
    ''' </summary>
    <Fact>
    Public Sub ErroNaSegundaEspecieDesfazAGeracao()
        For Each f As Object In New Object() {New ZentaRia.f77GeraIntegracaoCPagarNew, New ZentaRia.f77GeraIntegracaoCPagar}
            CenarioComProjeto(21)
            Executa("UPDATE FIN_ESPECIE_PAGTO SET CodNatDespesa = ?", "ND1")
            Executa("INSERT INTO FIN_ESPECIE_PAGTO (CodEmpresa, CodEspecie, Habilitado, GeracaoTitulo, GeraHeader, CodEmpresaPlanoContas, CodPlanoContas, CodContaEstruturaMestra, UtilizaCalendario, FloutDtTitulo, NroDiasFlout, SinalFlout, PagtoTitulo, InicNroSeqTitulo, CodFornecedor) VALUES (?, ?, 0, 1, 0, ?, ?, ?, 0, 0, 0, 0, 0, ?, ?)", "000", "ESP2", "001", "PL1", "2101", "20", "F1")
            GeraNaTela(f, , , 2)
            Assert.Equal({"Erro", "Exclusão Geração Parcial"}, BaseTeste.Dialogos)
            Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE")))
            Assert.Equal("10 20", Valor("SELECT GROUP_CONCAT(InicNroSeqTitulo ORDER BY CodEspecie SEPARATOR ' ') FROM FIN_ESPECIE_PAGTO"))
        Next
    End Sub

    ''' <summary>
    ''' Both forms, generating again the payroll already integrated ("Somente Registros já
    ''' Processados"): an error before the species is done (it has no name) undoes the run: no
    ''' title, the numbering stays, and the payroll keeps the mark of the run that integrated it.
    ''' </summary>
    <Fact>
    Public Sub ErroNaRegeracaoMantemAFolhaIntegrada()
        For Each f As Object In New Object() {New ZentaRia.f77GeraIntegracaoCPagarNew, New ZentaRia.f77GeraIntegracaoCPagar}
            CenarioComProjeto(21)
            Executa("UPDATE FICHAFINANC_DETALHE SET finProcMovIntFin = 1")
            Executa("UPDATE FIN_ESPECIE_PAGTO SET Denominacao = NULL")
            GeraNaTela(f, , 1)
            Assert.Equal({"Erro", "Exclusão Geração Parcial"}, BaseTeste.Dialogos)
            Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE")))
            Assert.Equal(1, CInt(Valor("SELECT finProcMovIntFin FROM FICHAFINANC_DETALHE WHERE finCodPessoa = 7")))
            Assert.Equal("10", "" & Valor("SELECT InicNroSeqTitulo FROM FIN_ESPECIE_PAGTO"))
        Next
    End Sub

    ''' <summary>An account at scope 22 (by project) refuses the run before any payroll row is marked.</summary>
    <Fact>
    Public Sub AbrangenciaPorProjetoRecusaAGeracao()
        CenarioComProjeto(22)
        GeraNaTela(New ZentaRia.f77GeraIntegracaoCPagar)
        ' The refusal, under the program's own title, is the run's one message: no "Rotina concluída".
        Assert.Equal({"ZentaRia"}, BaseTeste.Dialogos)
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM FICHAFINANC_DETALHE WHERE finProcMovIntFin = 1")))
    End Sub

    <Fact>
    Public Sub NaoIntegraDuasVezesAMesmaFolha()
        Cenario()
        GeraNaTela(New ZentaRia.f77GeraIntegracaoCPagar)
        GeraNaTela(New ZentaRia.f77GeraIntegracaoCPagar)
        ' The second run finds the payroll already marked: no new title, the numbering stays.
        Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM MOV_FINANCEIRO_HEADER")))
        Assert.Equal("11", "" & Valor("SELECT InicNroSeqTitulo FROM FIN_ESPECIE_PAGTO WHERE CodEspecie = ?", "ESP1"))
    End Sub

    ''' <summary>
    ''' Grouping PA, an account by project and activity, and person 8 after person 7 on lotação L1
    ''' with project P2, activity A2, moved there from L2 on 11/03 (HIST_LOTACAO): 8's work lines go
    ''' to L2 and keep 8's own project, and so do the title's lines of 8's values.
    ''' </summary>
    <Fact>
    Public Sub TransferidoGrupamentoPALevaSeuProjeto()
        CenarioComProjeto(21)
        Executa("UPDATE FIN_ESPECIE_PAGTO SET CodNatDespesa = ?", "ND1")
        Transferido()
        GeraNaTela(New ZentaRia.f77GeraIntegracaoCPagarNew)
        Assert.Equal("L2 P2 A2", Valor("SELECT DISTINCT CONCAT_WS(' ', cttCodLotacao, cttCodProjeto, cttCodAtividade) FROM CONTABIL_TRAB_PROJ_ATIV_CPAG WHERE cttCodPessoa = 8"))
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = ? AND ID_PROJETO_CODIGO = ? AND ID_PROJETO_ATIVIDADE_CODIGO = ?", "11", "P2", "A2")))
    End Sub

    ''' <summary>
    ''' Grouping PA, and person 8 on lotação L1 of branch 1 with project P2, activity A2 and 500 of
    ''' rubric 100, moved there from L2 on 11/03/2024 (HIST_LOTACAO, contract since 2020).
    ''' </summary>
    Friend Shared Sub Transferido()
        Executa("UPDATE GRUPAMENTO SET gsgCodGrupamento = ?", "PA")
        Executa("INSERT INTO FICHAFINANC_HEADER (fihCodEmpresa, fihNroFilial, fihCodLotacao, fihCodPessoa, fihDataCompet, fihTipoFolha, fihTipoFolhaSecund, fihDtInicVigencia, fihDtFimVigencia, fihCaracFolha, fihDataPagto, fihTipoSalario, fihCodRecebimento, fihTipoPessoa, fihCodMaoObra) VALUES (?, 1, ?, 8, 202403, ?, ?, ?, ?, 0, ?, ?, ?, ?, ?)", "001", "L1", "0101", "0101", "2024-03-01", "2024-03-31", "2024-03-31", "M", "1", "E", "MO")
        Executa("INSERT INTO FICHAFINANC_DETALHE (finCodPessoa, finDataCompet, finTipoFolha, finTipoFolhaSecund, finDtInicVigencia, finCaracFolha, finCodigoRubrica, finProcMovIntFin) VALUES (8, 202403, ?, ?, ?, 0, 100, 0)", "0101", "0101", "2024-03-01")
        Executa("INSERT INTO RATEIO_PROJETO_ATIV (rtpCodEmpresa, rtpCodProjeto, rtpCodAtividade, rtpCodPessoa, rtpTipoFolha, rtpTipoFolhaSecund, rtpDataCompet, rtpDtInicVigencia, rtpDtFimVigencia, rtpCaracFolha, rtpCodigoRubrica, rtpValorReferencia, rtpValorMonetario, rtpDataPagto, rtpCodLotacao) VALUES (?, ?, ?, 8, ?, ?, 202403, ?, ?, 0, 100, 30, 500, ?, ?)", "001", "P2", "A2", "0101", "0101", "2024-03-01", "2024-03-31", "2024-03-31", "L1")
        Executa("REPLACE INTO PESSOA_FUNC (pfuCodPessoa, pfuDtInicioContrato) VALUES (8, ?)", "2020-01-01")
        Executa("INSERT INTO HIST_LOTACAO VALUES (8, ?, ?, 1, ?), (8, ?, ?, 1, ?)", "2020-01-01", "001", "L2", "2024-03-11", "001", "L1")
    End Sub

    ''' <summary>
    ''' Runs f77GeraIntegracaoCPagarNew as the main window's Integração Financeira › Geração opens it
    ''' under customisation CST0060, on the payroll allocated to project P1 and activity A1 and an
    ''' account of characteristic 21 (by project and activity); the species' expense nature when given.
    ''' </summary>
    Private Shared Function GeraPorProjeto(ByVal pCodNatDespesa As String) As Object
        CenarioComProjeto(21)
        If pCodNatDespesa IsNot Nothing Then Executa("UPDATE FIN_ESPECIE_PAGTO SET CodNatDespesa = ?", pCodNatDespesa)
        HSIS.CustomID = "CST0060"
        Dim m = ZentaRia.My.MyProject.Forms.MDIZentaRia
        If Not m.Visible Then m.Show()
        m.mnuIntFin(0).PerformClick()
        HSIS.CustomID = ""
        Dim f As Object = m.ActiveMdiChild
        Assert.Equal("f77GeraIntegracaoCPagarNew", f.Name)
        BaseTeste.Responde(DialogResult.OK)
        f.lstEmpresa.Selected(0) = True
        Chama(f, "lstEmpresa_Click")
        Seleciona(f)
        ' The company's branch and the payroll linked to the chosen species are offered.
        Assert.Equal(1, f.lstFilial.ListCount)
        Assert.Equal("01.01", f.grCot.TextMatrix(1, 0))
        Chama(f, "cmdGeraCtbl_Click")
        f.Close()
        Return f
    End Function

    <Fact>
    Public Sub GeraIntegracaoContasPagarPorProjeto()
        Dim f As Object = GeraPorProjeto("ND1")
        ' Phase 1: the work lines keep the project and activity.
        Assert.Equal(400.01, CDbl(Valor("SELECT cttValor FROM CONTABIL_TRAB_PROJ_ATIV_CPAG WHERE cttCodCentroCusto = ? AND cttCodProjeto = ? AND cttCodAtividade = ?", "CC2", "P1", "A1")), 2)
        ' Phase 2: title 11 with a detail a cost centre that carries them, and the species now numbers from 11.
        Assert.Equal(600.0, CDbl(Valor("SELECT ID_VALOR FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = ? AND ID_LINHA = 1 AND ID_CENTRO_CUSTO_CODIGO = ? AND ID_PROJETO_CODIGO = ? AND ID_PROJETO_ATIVIDADE_CODIGO = ?", "11", "CC1", "P1", "A1")))
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = ?", "11")))
        Assert.Equal(1000.01, CDbl(Valor("SELECT ID_VALOR_TOTAL_TITULO FROM MOV_FINANCEIRO_HEADER WHERE ID_TITULO = ?", "11")), 2)
        Assert.Equal("11", "" & Valor("SELECT InicNroSeqTitulo FROM FIN_ESPECIE_PAGTO WHERE CodEspecie = ?", "ESP1"))
        ' Phase 3: the payroll detail is marked integrated.
        Assert.Equal(1, CInt(Valor("SELECT finProcMovIntFin FROM FICHAFINANC_DETALHE WHERE finCodPessoa = 7")))
        Assert.Equal({f.Caption}, BaseTeste.Dialogos)
    End Sub

    ''' <summary>
    ''' An error before the first species is done (its header: the species has no expense nature)
    ''' undoes the run: the details already written go, the payroll stays unmarked, the numbering stays.
    ''' </summary>
    <Fact>
    Public Sub ErroNaGeracaoDesfazOsTitulos()
        GeraPorProjeto(Nothing)
        Assert.Equal({"Erro", "Exclusão Geração Parcial"}, BaseTeste.Dialogos)
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE")))
        Assert.Equal(0, CInt(Valor("SELECT finProcMovIntFin FROM FICHAFINANC_DETALHE WHERE finCodPessoa = 7")))
        Assert.Equal("10", "" & Valor("SELECT InicNroSeqTitulo FROM FIN_ESPECIE_PAGTO WHERE CodEspecie = ?", "ESP1"))
    End Sub

    ''' <summary>Both forms integrate only the branches chosen in their list: with branch 2 chosen, branch 1's payroll is left.</summary>
    <Fact>
    Public Sub IntegraSoAsFiliaisEscolhidas()
        Cenario()
        Executa("DELETE FROM FILIAL WHERE filNroFilial = 2")
        Executa("INSERT INTO FILIAL (filCodEmpresa, filNroFilial, filNomeFilial, filHabilitado) VALUES (?, 2, ?, 0)", "001", "Filial 2")
        For Each f As Object In New Object() {New ZentaRia.f77GeraIntegracaoCPagarNew, New ZentaRia.f77GeraIntegracaoCPagar}
            GeraNaTela(f, 1)
        Next
        Executa("DELETE FROM FILIAL WHERE filNroFilial = 2")
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM CONTABIL_TRAB_PROJ_ATIV_CPAG")))
        Assert.Equal(0, CInt(Valor("SELECT finProcMovIntFin FROM FICHAFINANC_DETALHE WHERE finCodPessoa = 7")))
    End Sub

    ''' <summary>
    ''' Lotação L1 split 64.02/0.07/35.91 between three cost centres: in both forms the last share
    ''' takes the remainder, so the work lines add up to the payroll's 1000.01, and so does the
    ''' title that phase 2 makes of them: in the New form too, whose lines here, at characteristic
    ''' 1 and one title a company, have no branch.
    ''' </summary>
    <Fact>
    Public Sub RateioPorCentroDeCustoFechaOValor()
        For Each f As Object In New Object() {New ZentaRia.f77GeraIntegracaoCPagarNew, New ZentaRia.f77GeraIntegracaoCPagar}
            Cenario()
            Executa("UPDATE FIN_ESPECIE_PAGTO SET CodNatDespesa = ?", "ND1")
            Executa("DELETE FROM MAPA_CUSTO")
            Executa("INSERT INTO CENTRO_CUSTO (ccuCodEmpresa, ccuCodCentroCusto, ccuDenominacao) VALUES (?, ?, ?)", "001", "CC3", "Centro 3")
            Executa("INSERT INTO MAPA_CUSTO (mapCodEmpresa, mapCodLotacao, mapCodCentroCusto, mapParticipacao) VALUES (?, ?, ?, 64.02), (?, ?, ?, 0.07), (?, ?, ?, 35.91)", "001", "L1", "CC1", "001", "L1", "CC2", "001", "L1", "CC3")
            GeraNaTela(f)
            Assert.Equal(1000.01, CDbl(Valor("SELECT SUM(cttValor) FROM CONTABIL_TRAB_PROJ_ATIV_CPAG")), 2)
            Assert.Equal(1000.01, CDbl(Valor("SELECT ID_VALOR_TOTAL_TITULO FROM MOV_FINANCEIRO_HEADER")), 2)
        Next
        ' At characteristic 5 (the cost centres of the account's branch, 1) the New form's lines carry that branch.
        Cenario()
        Executa("UPDATE FIN_ESPECIE_PAGTO SET CodNatDespesa = ?", "ND1")
        Executa("UPDATE CONTA_ESTRUTURA SET cstCaractOrganiz = 5")
        Executa("UPDATE CONTA_CONTABIL SET ccoCaracOrgFilial = 1")
        GeraNaTela(New ZentaRia.f77GeraIntegracaoCPagarNew)
        Assert.Equal("1", "" & Valor("SELECT DISTINCT ID_FILIAL_CODIGO_HUMANUS FROM MOV_FINANCEIRO_DETALHE"))
    End Sub

    ''' <summary>
    ''' Runs form f as the user does: the first company (the New form), branch pFilial when given,
    ''' March's run and species (and the species of row pOutraEspecie when given), the payroll lines
    ''' of option pRegAlvo, then Gera.
    ''' </summary>
    Private Shared Sub GeraNaTela(ByVal f As Object, Optional ByVal pFilial As Short = -1, Optional ByVal pRegAlvo As Short = 0, Optional ByVal pOutraEspecie As Short = 0)
        f.Show()
        BaseTeste.Responde(DialogResult.OK)
        If TypeOf f Is ZentaRia.f77GeraIntegracaoCPagarNew Then
            f.lstEmpresa.Selected(0) = True
            Chama(f, "lstEmpresa_Click")
        End If
        If pFilial >= 0 Then f.lstFilial.Selected(pFilial) = True
        Seleciona(f)
        If pOutraEspecie > 0 Then
            f.grEspPg.Row = pOutraEspecie
            Chama(f, "grEspPg_DblClick")
        End If
        f.opRegAlvo(pRegAlvo).Value = True
        Chama(f, "cmdGeraCtbl_Click")
        f.Close()
    End Sub

    ''' <summary>
    ''' Species PEN (one global title, supplier F900) and SAL (a title a person, on account 2102),
    ''' both ticked: PEN's lines carry F900 and its name, SAL's the person's own supplier code.
    ''' </summary>
    <Fact>
    Public Sub CadaEspecieLevaSeuFornecedor()
        Cenario()
        Executa("UPDATE FIN_ESPECIE_PAGTO SET CodEspecie = ?, CodFornecedor = ?", "PEN", "F900")
        Executa("UPDATE FIN_ESPECIE_PAGTO_FOLHA SET CodEspecie = ?", "PEN")
        Executa("INSERT INTO FIN_ESPECIE_PAGTO (CodEmpresa, CodEspecie, Denominacao, Habilitado, GeracaoTitulo, GeraHeader, CodEmpresaPlanoContas, CodPlanoContas, CodContaEstruturaMestra, UtilizaCalendario, FloutDtTitulo, NroDiasFlout, SinalFlout, PagtoTitulo, InicNroSeqTitulo) VALUES (?, ?, ?, 0, 0, 0, ?, ?, ?, 0, 0, 0, 0, 0, ?)", "000", "SAL", "Salários", "001", "PL1", "2102", "20")
        Executa("INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra, cstDenominacao, cstNatureza, cstCaractOrganiz, cstIdCaracFuncTipoSalar, cstIdCaracFuncCodReceb, cstIdCaracFuncTipoPessoa, cstIdCaracFuncCodMaoObra) VALUES (?, ?, ?, ?, ?, 1, 0, 0, 0, 0)", "001", "PL1", "2102", "Salários líquidos", "2")
        Executa("INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe, ccoCaracOrgEmpresa, ccoCodContabilExportado, ccoCodHistorico) VALUES (?, ?, ?, ?, ?, ?, 1)", "001", "PL1", "2102", "01", "000", "210201")
        Executa("INSERT INTO GRUPAMENTO_CONTABILIZACAO (gcoCodEmpresa, gcoCodPlanoContas, gcoCodGrupo, gcoCodSubGrupo, gcoCodContaEstrutMestra, gcoPercentual, gcoReserva) VALUES (?, ?, 1, 1, ?, 100, '')", "001", "PL1", "2102")
        Executa("DELETE FROM FIN_FORNECFIN WHERE Codigo = ?", "F900")
        Executa("INSERT INTO FIN_FORNECFIN (CodEmpresa, Codigo, Denominacao) VALUES (?, ?, ?)", "000", "F900", "Instituto de Previdência")
        Executa("REPLACE INTO SIS_CAMPO_USUARIO (CodPessoa, NroCampo, Valor) VALUES (7, 9901, ?)", "C0007")
        GeraNaTela(New ZentaRia.f77GeraIntegracaoCPagar, , , 2)
        Assert.Equal("F900 Instituto de Previdência", Valor("SELECT DISTINCT CONCAT(ID_FORNECEDOR_CODIGO, ' ', ID_RAZAO_SOCIAL_FORNECEDOR) FROM MOV_FINANCEIRO_DETALHE WHERE ID_ESPECIE_PAGAMENTO = ?", "PEN"))
        Assert.Equal("C0007", Valor("SELECT DISTINCT ID_FORNECEDOR_CODIGO FROM MOV_FINANCEIRO_DETALHE WHERE ID_ESPECIE_PAGAMENTO = ?", "SAL"))
    End Sub

    ''' <summary>
    ''' Both forms, species ESP1 and ESP2 on the same account 2101, both ticked: the payroll's
    ''' 1000.01 goes to the work lines once, and each species' title, which takes its whole
    ''' account, comes to 1000.01.
    ''' </summary>
    <Fact>
    Public Sub DuasEspeciesNaMesmaContaNaoDobramOValor()
        For Each f As Object In New Object() {New ZentaRia.f77GeraIntegracaoCPagarNew, New ZentaRia.f77GeraIntegracaoCPagar}
            Cenario()
            Executa("UPDATE FIN_ESPECIE_PAGTO SET CodNatDespesa = ?", "ND1")
            Executa("INSERT INTO FIN_ESPECIE_PAGTO (CodEmpresa, CodEspecie, Denominacao, Habilitado, GeracaoTitulo, GeraHeader, CodEmpresaPlanoContas, CodPlanoContas, CodContaEstruturaMestra, UtilizaCalendario, FloutDtTitulo, NroDiasFlout, SinalFlout, PagtoTitulo, InicNroSeqTitulo, CodFornecedor, CodNatDespesa) VALUES (?, ?, ?, 0, 1, 0, ?, ?, ?, 0, 0, 0, 0, 0, ?, ?, ?)", "000", "ESP2", "Adiantamentos", "001", "PL1", "2101", "20", "F1", "ND1")
            GeraNaTela(f, , , 2)
            Assert.Equal(1000.01, CDbl(Valor("SELECT SUM(cttValor) FROM CONTABIL_TRAB_PROJ_ATIV_CPAG")), 2)
            For Each sEspecie As String In {"ESP1", "ESP2"}
                Assert.Equal(1000.01, CDbl(Valor("SELECT ID_VALOR_TOTAL_TITULO FROM MOV_FINANCEIRO_HEADER WHERE ID_ESPECIE_PAGAMENTO = ?", sEspecie)), 2)
            Next
        Next
    End Sub

    ''' <summary>
    ''' A species on the calendar with 7 days of float, sign 1 ("- (Negativo)") and "Posterga":
    ''' the competence's last day, Sunday 31/03/2024, less 7 days is Sunday 24/03, moved forward to
    ''' Monday 25/03. The title shows the float as "7", "-", "P".
    ''' </summary>
    <Fact>
    Public Sub VencimentoSegueAEspecie()
        Cenario()
        Executa("UPDATE FIN_ESPECIE_PAGTO SET UtilizaCalendario = 1, NroDiasFlout = 7, SinalFlout = 1, PagtoTitulo = 1")
        GeraNaTela(New ZentaRia.f77GeraIntegracaoCPagar)
        Assert.Equal(#3/25/2024#, CDate(Valor("SELECT DISTINCT ID_DATA_VENCIMENTO FROM MOV_FINANCEIRO_DETALHE")))
        Assert.Equal("7-P", Valor("SELECT CONCAT(ID_FLOUT, ID_FLOUT_SINAL, ID_FLOUT_A_P) FROM MOV_FINANCEIRO_HEADER"))
    End Sub

End Class
