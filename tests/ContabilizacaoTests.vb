Imports System.Windows.Forms
Imports CR77LibLogin

''' <summary>
''' Contabilização: generating the accounting entries from the allocated payroll, and its reports.
''' </summary>
Public Class ContabilizacaoTests

    <Fact>
    Public Sub ImprimeContabilizacao()
        IntegracaoTests.Cenario()
        ApagaRelatorio("rrctan")
        Dim f As New ZentaRia.f77ContabilizacaoImprime
        f.Show()
        BaseTeste.Responde(DialogResult.OK)
        f.txeCompet.Text = "202403"
        IntegracaoTests.Chama(f, "cmdPlst_Click", CShort(0))
        f.opRel(0).Value = True
        f.CRTBAR1.CR_ClicaBotao(CType(9, CRToolBar80.crEnumTBBotoes))
        f.Close()

        Dim sJob As String = Relatorio("rrctan")
        Assert.Contains("{CONTA_CONTABIL.ccoCodPlanoContas} = 'PL1'", sJob)
        Assert.Contains("{LANCAMENTO_CONTABIL.lctDataCompet} = 202403", sJob)
        ' The exported accounts print with the pattern of their mask (18).
        Assert.Contains("Formula4=maskImpCtaExp= 'XXXXXXXXXXXXXXXXX'", sJob)
    End Sub

    <Fact>
    Public Sub ExportaContabilizacao()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("DELETE FROM RELDOC_DETAL")
        IntegracaoTests.Executa("INSERT INTO RELDOC_DETAL (rldCodIdent, rldCodDetal, rldDenominacao, rldNomeExterno) VALUES (?, ?, ?, ?)", "EXPCTBL", "01", "Exportação contábil", "rrctex.rpt")
        ApagaRelatorio("rrctex")
        Dim f As New ZentaRia.f77ContabilizacaoImprime
        f.Show()
        BaseTeste.Responde(DialogResult.OK)
        f.txeCompet.Text = "202403"
        IntegracaoTests.Chama(f, "cmdPlst_Click", CShort(0))
        f.opRel(2).Value = True
        IntegracaoTests.Chama(f, "cmdPlst_Click", CShort(1))
        f.chkDestExp.Value = CheckState.Checked
        f.CRTBAR1.CR_ClicaBotao(CType(9, CRToolBar80.crEnumTBBotoes))
        f.Close()

        ' The export layout chosen in the list is the report that receives the postings.
        Dim sJob As String = Relatorio("rrctex")
        Assert.Contains("{LANCAMENTO_CONTABIL.lctDataCompet} = 202403", sJob)
    End Sub

    <Fact>
    Public Sub SomaLinhasDeMesmaChaveNoRateio()
        IntegracaoTests.Cenario()
        Dim o As New ZentaRia.oContabilTrab
        o.BD = HSIS.BDConexao
        o.TipoBanco = HSIS.BDClasse
        o.CodEmpresa = "001"
        o.NroFilial = 1
        o.CodCentroCusto = "CC1"
        o.CodLotacao = "L1"
        o.CodPessoa = 7
        o.CodGrupo = 1
        o.CodSubGrupo = 1
        o.CodContaEstrutMestra = "2101"
        o.TipoRateio = 1
        o.Valor = 100.5
        o.Salva(1)
        o.Valor = 20
        o.Salva(1)
        ' With TipoRateio 1 a second line of the same key is added to the first.
        Assert.Equal(1, CInt(IntegracaoTests.Valor("SELECT COUNT(*) FROM CONTABIL_TRAB")))
        Assert.Equal(120.5, CDbl(IntegracaoTests.Valor("SELECT cttValor FROM CONTABIL_TRAB")))
    End Sub

    ''' <summary>Clicks item pIndice of the main window's Contabilização menu and returns the form it opened.</summary>
    Private Shared Function AbreMenu(ByVal pIndice As Short) As Object
        If Not TypeOf CR77LibView.FMDI Is ZentaRia.MDIZentaRia Then CR77LibView.CR_s76SetMDI(New ZentaRia.MDIZentaRia)
        Dim lAntes As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        IntegracaoTests.Chama(CR77LibView.FMDI, "mnuContOpc_Click", pIndice)
        Return Application.OpenForms.Cast(Of Form).First(Function(f) Not lAntes.Contains(f))
    End Function

    ''' <summary>Types the competence, searches the runs and ticks the first one, a run that takes part in the accounting.</summary>
    Private Shared Sub MarcaFolha(ByVal f As Object, ByVal pColunaFolha As Integer)
        IntegracaoTests.Executa("INSERT IGNORE INTO SIS_FOLHA_PROCESSO (NroProcesso, CodEmpresa, CodFolha) VALUES (4, ?, ?)", "000", "0101")
        f.txeCompet.Text = "202403"
        IntegracaoTests.Chama(f, "txeCompet_LostFocus")
        IntegracaoTests.Chama(f, "cmdBuscaFolhas_Click")
        Assert.Equal("01.01", f.grCot.TextMatrix(1, pColunaFolha))
        f.grCot.Row = 1
        IntegracaoTests.Chama(f, "grCot_Click")
    End Sub

    <Fact>
    Public Sub GeraResumoPorFilialEImprime()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("INSERT INTO TIPO_PLANO (tplCodEmpresa, tplCodPlanoContas, tplDenominacao, tplPlanoPermanente, tplHabilitado) VALUES (?, ?, ?, 1, 0)", "001", "PA", "Plano de Trabalho")
        Dim f As Object = AbreMenu(3)
        Assert.IsType(Of ZentaRia.f77GeraContabilizacao)(f)
        BaseTeste.Responde(DialogResult.OK)
        MarcaFolha(f, 0)
        f.opContbl(1).Value = True
        f.opGeracao(1).Value = True
        ' The working plan comes from the pick list (its first row, PA).
        IntegracaoTests.Chama(f, "cmdPlst_Click", CShort(2))
        Assert.Equal("Plano de Trabalho", f.txTpPlanoAux.Text)
        BaseTeste.Responde(DialogResult.No)
        ApagaRelatorio("rrctfi")
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
        f.Close()

        ' The user keeps the two plans; plan PA gets one account a branch, and branch 1's takes the whole payroll.
        Assert.Equal(1000.01, CDbl(IntegracaoTests.Valor("SELECT SUM(lctValorLancamento) FROM LANCAMENTO_CONTABIL WHERE lctCodPlanoContas = ? AND lctCodContabCredito = ?", "PA", "1")), 2)
        Dim sJob As String = Relatorio("rrctfi")
        Assert.Contains("{CONTA_ESTRUTURA.cstCodPlanoContas} = 'PA' AND {LANCAMENTO_CONTABIL.lctCodEmpresa} = '001'", sJob)
    End Sub

    <Fact>
    Public Sub GeraContabilizacaoPorProjetoEAtividade()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("DELETE FROM RATEIO_PROJETO_ATIV")
        IntegracaoTests.Executa("INSERT INTO RATEIO_PROJETO_ATIV (rtpCodEmpresa, rtpCodProjeto, rtpCodAtividade, rtpCodPessoa, rtpTipoFolha, rtpTipoFolhaSecund, rtpDataCompet, rtpDtInicVigencia, rtpDtFimVigencia, rtpCaracFolha, rtpCodigoRubrica, rtpValorMonetario, rtpCodLotacao) VALUES (?, ?, ?, 7, ?, ?, 202403, ?, ?, 0, 100, 700.01, ?), (?, ?, ?, 7, ?, ?, 202403, ?, ?, 0, 100, 300, ?)",
                                "001", "P1", "A1", "0101", "0101", "2024-03-01", "2024-03-31", "L1", "001", "P2", "A2", "0101", "0101", "2024-03-01", "2024-03-31", "L1")
        ' With project allocation on, the menu opens the project-aware form.
        ZentaRia.CTLib.CT_TipoRateioProjeto = 1
        Dim f As Object = AbreMenu(3)
        Assert.IsType(Of ZentaRia.f77GeraContabilizacaoNew)(f)
        BaseTeste.Responde(DialogResult.Yes)
        f.lstEmpresa.Selected(0) = True
        f.lstTpFolha.Selected(0) = True
        MarcaFolha(f, 1)
        f.opContbl(2).Value = True
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
        f.Close()
        ZentaRia.CTLib.CT_TipoRateioProjeto = 0

        ' Each project and activity splits 60/40 between the cost centres: 700.01 gives 420 and 280.01.
        Assert.Equal(280.01, CDbl(IntegracaoTests.Valor("SELECT cttValor FROM CONTABIL_TRAB_PROJ_ATIV WHERE cttCodAtividade = ? AND cttCodCentroCusto = ?", "A1", "CC2")), 2)
        Assert.Equal(1000.01, CDbl(IntegracaoTests.Valor("SELECT SUM(cttValor) FROM CONTABIL_TRAB_PROJ_ATIV")), 2)
        Assert.Equal(1000.01, CDbl(IntegracaoTests.Valor("SELECT SUM(lctValorLancamento) FROM LCTO_CONTABIL_PROJ_ATIV WHERE lctCodContaEstrutMestra = ?", "2101")), 2)
        Assert.Equal({f.Caption}, BaseTeste.Dialogos)
    End Sub

    ''' <summary>
    ''' Account 2101 at scope 21 (postings by project and activity), grouping PA, and person 8
    ''' after person 7 on lotação L1 with project P2, activity A2, moved there from L2 on 11/03
    ''' (HIST_LOTACAO): 8's work lines go to L2 and keep 8's own project, and so do his postings.
    ''' </summary>
    <Fact>
    Public Sub TransferidoGrupamentoPALevaSeuProjeto()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("UPDATE CONTA_ESTRUTURA SET cstCaractOrganiz = 21")
        IntegracaoTests.Transferido()
        ZentaRia.CTLib.CT_TipoRateioProjeto = 1
        Dim f As Object = AbreMenu(3)
        BaseTeste.Responde(DialogResult.Yes)
        f.lstEmpresa.Selected(0) = True
        f.lstTpFolha.Selected(0) = True
        MarcaFolha(f, 1)
        f.opContbl(2).Value = True
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")

        Assert.Equal("L2 P2 A2", IntegracaoTests.Valor("SELECT DISTINCT CONCAT_WS(' ', cttCodLotacao, cttCodProjeto, cttCodAtividade) FROM CONTABIL_TRAB_PROJ_ATIV WHERE cttCodPessoa = 8"))
        Assert.Equal(500.0, CDbl(IntegracaoTests.Valor("SELECT SUM(lctValorLancamento) FROM LCTO_CONTABIL_PROJ_ATIV WHERE lctProjeto = ? AND lctAtividadeProjeto = ?", "P2", "A2")), 2)

        ' Then by lotação on the same screen, 8 first (on L0): his lines take the no-project mark, not the last run's project.
        IntegracaoTests.Executa("INSERT INTO MAPA_CUSTO (mapCodEmpresa, mapCodLotacao, mapCodCentroCusto, mapParticipacao) VALUES (?, ?, ?, 100)", "001", "L0", "CC1")
        IntegracaoTests.Executa("INSERT INTO RATEIO_LOTAC (rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, rtlDataCompet, rtlTipoFolha, rtlTipoFolhaSecund, rtlDtInicVigencia, rtlDtFimVigencia, rtlCaracFolha, rtlCodigoRubrica, rtlValorMonetario, rtlValorReferencia, rtlDataPagto) VALUES (?, 1, ?, 8, 202403, ?, ?, ?, ?, 0, 100, 500, 30, ?)", "001", "L0", "0101", "0101", "2024-03-01", "2024-03-31", "2024-03-31")
        IntegracaoTests.Executa("UPDATE CONTA_ESTRUTURA SET cstCaractOrganiz = 1")
        f.opContbl(1).Value = True
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
        f.Close()
        ZentaRia.CTLib.CT_TipoRateioProjeto = 0
        Assert.Equal("L2 XXXXXXXXXXXXXXXXX", IntegracaoTests.Valor("SELECT DISTINCT CONCAT_WS(' ', cttCodLotacao, cttCodProjeto) FROM CONTABIL_TRAB_PROJ_ATIV WHERE cttCodPessoa = 8"))
    End Sub

    <Fact>
    Public Sub ImprimeMovimentoDoColaborador()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("DELETE FROM MATRICULA_EXTERNA WHERE mteCodPessoa = 7")
        IntegracaoTests.Executa("INSERT INTO MATRICULA_EXTERNA (mteCodPessoa, mteCodEmpresa, mteNroFilial, mteCodAgrupMatr, mteNroMatrExterno, mteNomeExtenso, mteCandidato) VALUES (7, ?, 1, ?, ?, ?, 0)", "001", "A", "0007", "Ana Teste")
        Dim f As Object = AbreMenu(7)
        Assert.IsType(Of ZentaRia.f77MovimContabilImprime)(f)
        f.txeCompet.Text = "202403"
        ' The user picks the employee from the selector's list; the report then covers him alone.
        BaseTeste.Responde(DialogResult.OK)
        CType(f.CRMATR1.Controls(0).Controls(1), Button).PerformClick()
        Assert.True(f.optOpc(3).Value)
        ApagaRelatorio("rrprvs")
        f.CRTBAR1.CR_ClicaBotao(CType(9, CRToolBar80.crEnumTBBotoes))
        f.Close()
        Dim sJob As String = Relatorio("rrprvs")
        Assert.Contains("{CONTABIL_TRAB.cttCodEmpresa} = '001'", sJob)
        Assert.Contains("{CONTABIL_TRAB.cttCodPessoa} =7", sJob)
        Assert.Contains("DtCompetAux= '202403'", sJob)
    End Sub

    <Fact>
    Public Sub GeraResumoPorCentroDeCustoComEspelho()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("INSERT INTO TIPO_PLANO (tplCodEmpresa, tplCodPlanoContas, tplDenominacao, tplPlanoPermanente, tplHabilitado) VALUES (?, ?, ?, 1, 0)", "001", "PA", "Plano de Trabalho")
        Dim sCustom As String = HSIS.CustomID
        HSIS.CustomID = "CST0116"
        ZentaRia.CTLib.CT_TipoRateioProjeto = 1
        Dim f As Object = AbreMenu(3)
        BaseTeste.Responde(DialogResult.OK)
        f.lstEmpresa.Selected(0) = True
        f.lstTpFolha.Selected(0) = True
        MarcaFolha(f, 1)
        f.opContbl(1).Value = True
        f.opGeracao(2).Value = True
        f.chkCtblDet.Value = CheckState.Checked
        IntegracaoTests.Chama(f, "cmdPlst_Click", CShort(2))
        BaseTeste.Responde(DialogResult.No)
        ApagaRelatorio("rrctcc")
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
        f.Close()
        HSIS.CustomID = sCustom
        ZentaRia.CTLib.CT_TipoRateioProjeto = 0

        ' Plan PA gets one account a cost centre; the mirror lists the payroll rubric behind each work line.
        Assert.Equal(1000.01, CDbl(IntegracaoTests.Valor("SELECT SUM(cttValor) FROM CONTABIL_TRAB")), 2)
        Assert.Equal(400.01, CDbl(IntegracaoTests.Valor("SELECT lctValorLancamento FROM LANCAMENTO_CONTABIL WHERE lctCodPlanoContas = ? AND lctCentroCustoCredito = ?", "PA", "CC2")), 2)
        Assert.Contains("{CONTA_ESTRUTURA.cstCodPlanoContas} = 'PA'", Relatorio("rrctcc"))
        Assert.Equal("0101", IntegracaoTests.Valor("SELECT MIN(TipoFolhaSecund) FROM CONTABIL_TRAB_DETALHE WHERE CodCentroCusto = ? AND CodigoRubrica = 100", "CC2"))
    End Sub

    <Fact>
    Public Sub ImprimeColunarPorProjetoSoDasFiliaisECentrosEscolhidos()
        IntegracaoTests.Cenario()
        ' With project allocation on, the form lists the branches and cost centres to filter by.
        ZentaRia.CTLib.CT_TipoRateioProjeto = 1
        Dim f As Object = AbreMenu(5)
        ZentaRia.CTLib.CT_TipoRateioProjeto = 0
        BaseTeste.Responde(DialogResult.OK)
        f.txeCompet.Text = "202403"
        IntegracaoTests.Chama(f, "cmdPlst_Click", CShort(0))
        f.opRel(0).Value = True
        f.chkColunar.Value = CheckState.Checked
        f.chkRatProjAtividade.Value = CheckState.Checked
        f.lstFilial.Selected(0) = True
        f.lstCCusto.Selected(1) = True
        ApagaRelatorio("rrctab")
        f.CRTBAR1.CR_ClicaBotao(CType(9, CRToolBar80.crEnumTBBotoes))
        f.Close()
        Assert.Contains("{LCTO_CONTABIL_PROJ_ATIV.lctNroFilial} In [1] AND (({LCTO_CONTABIL_PROJ_ATIV.lctCentroCustoDebito} = 'CC2' OR {LCTO_CONTABIL_PROJ_ATIV.lctCentroCustoCredito} = 'CC2'))", Relatorio("rrctab"))
    End Sub

    <Fact>
    Public Sub FolhaAindaAbertaSoGeraSeConfirmada()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("UPDATE PARAMCALC SET pclReserva = ?", "0")
        IntegracaoTests.Executa("DELETE FROM CONTABIL_TRAB")
        Dim f As Object = AbreMenu(3)
        BaseTeste.Responde(DialogResult.Yes)
        MarcaFolha(f, 0)
        f.opContbl(1).Value = True
        ' Yes to "the payroll is still open: cancel?" leaves the work table untouched.
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
        Assert.Equal({"Crítica"}, BaseTeste.Dialogos)
        Assert.Equal(0, CInt(IntegracaoTests.Valor("SELECT COUNT(*) FROM CONTABIL_TRAB")))
        BaseTeste.Responde(DialogResult.No)
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
        f.Close()
        ' The work lines split 1000.01 by the lotação's 60/40 cost centres.
        Assert.Equal(600.0, CDbl(IntegracaoTests.Valor("SELECT cttValor FROM CONTABIL_TRAB WHERE cttCodCentroCusto = ?", "CC1")))
        Assert.Equal(400.01, CDbl(IntegracaoTests.Valor("SELECT cttValor FROM CONTABIL_TRAB WHERE cttCodCentroCusto = ?", "CC2")), 2)
        ' The postings of account 2101 add up to the payroll value.
        Assert.Equal(1000.01, CDbl(IntegracaoTests.Valor("SELECT SUM(lctValorLancamento) FROM LANCAMENTO_CONTABIL WHERE lctCodContaEstrutMestra = ?", "2101")), 2)
    End Sub

    <Fact>
    Public Sub LotacaoEmTresCentrosReparteOValorInteiro()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("UPDATE MAPA_CUSTO SET mapParticipacao = IF(mapCodCentroCusto = ?, 60.70, 19.60)", "CC1")
        IntegracaoTests.Executa("INSERT INTO CENTRO_CUSTO (ccuCodEmpresa, ccuCodCentroCusto, ccuDenominacao) VALUES (?, ?, ?)", "001", "CC3", "Centro 3")
        IntegracaoTests.Executa("INSERT INTO MAPA_CUSTO (mapCodEmpresa, mapCodLotacao, mapCodCentroCusto, mapParticipacao) VALUES (?, ?, ?, 19.70)", "001", "L1", "CC3")
        ' The old form writes CONTABIL_TRAB; with project allocation on, the new one writes CONTABIL_TRAB_PROJ_ATIV.
        For Each sTabela As String In {"CONTABIL_TRAB", "CONTABIL_TRAB_PROJ_ATIV"}
            ZentaRia.CTLib.CT_TipoRateioProjeto = If(sTabela = "CONTABIL_TRAB", 0, 1)
            Dim f As Object = AbreMenu(3)
            BaseTeste.Responde(DialogResult.No)
            If sTabela <> "CONTABIL_TRAB" Then
                f.lstEmpresa.Selected(0) = True
                f.lstTpFolha.Selected(0) = True
            End If
            MarcaFolha(f, If(sTabela = "CONTABIL_TRAB", 0, 1))
            f.opContbl(1).Value = True
            IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
            f.Close()
            ZentaRia.CTLib.CT_TipoRateioProjeto = 0
            ' 60.70 + 19.60 + 19.70 closes 100 only at two decimals; the last share takes what is left of 1000.01.
            Assert.Equal(197.01, CDbl(IntegracaoTests.Valor("SELECT cttValor FROM " & sTabela & " WHERE cttCodCentroCusto = ?", "CC3")), 2)
        Next
    End Sub

    <Fact>
    Public Sub RateioPorProjetoSoSomaOAgrupamentoDaEmpresa()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("DELETE FROM RATEIO_PROJETO")
        IntegracaoTests.Executa("INSERT INTO RATEIO_PROJETO (rtpCodEmpresa, rtpCodProjeto, rtpCodPessoa, rtpTipoFolha, rtpTipoFolhaSecund, rtpDataCompet, rtpDtInicVigencia, rtpDtFimVigencia, rtpCaracFolha, rtpCodigoRubrica, rtpValorMonetario) VALUES (?, ?, 7, ?, ?, 202403, ?, ?, 0, 100, 1000.01)",
                                "001", "P1", "0101", "0101", "2024-03-01", "2024-03-31")
        ' Another company groups the same rubric under the same group code.
        IntegracaoTests.Executa("INSERT INTO GRUPAMENTO_RUBRICA (grrCodEmpresa, grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica, grrReferValor, grrFatorMultipl, grrFatorDivisao) VALUES (?, 1, 1, 100, 1, 1, 1)", "002")
        Dim f As Object = AbreMenu(3)
        BaseTeste.Responde(DialogResult.No)
        MarcaFolha(f, 0)
        f.opContbl(2).Value = True
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
        f.Close()
        Assert.Equal(1000.01, CDbl(IntegracaoTests.Valor("SELECT SUM(cttValor) FROM CONTABIL_TRAB")), 2)
    End Sub

End Class
