Imports System.Windows.Forms
Imports CR77LibLogin

''' <summary>
''' Contabilização (issue 12): generating the accounting from the payroll, its reports and export
''' file and the individual movement report, each form opened by the main window's menu.
''' </summary>
Public Class ContabilizacaoTests

    ''' <summary>
    ''' Company 001, branch 1: person 7 of lotação L1 (split 60/40 between CC1 and CC2) earns
    ''' 1000.01 in rubric 100 of run 01.01 of 2024/03; group 1 subgroup 1 holds the rubric and posts
    ''' it wholly to account 2101 (credit, split by cost centre) of plan PL1, history 1.
    ''' </summary>
    Public Sub New()
        AbreSessao()
        ' The program's regional dates (dd/mm/yyyy, as the grids show them) with its SQL's numbers.
        Dim oCultura = CType(Globalization.CultureInfo.InvariantCulture.Clone(), Globalization.CultureInfo)
        oCultura.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
        Threading.Thread.CurrentThread.CurrentCulture = oCultura
        If Not TypeOf CR77LibView.FMDI Is ZentaRia.MDIZentaRia Then CR77LibView.CR_s76SetMDI(New ZentaRia.MDIZentaRia)
        For Each t As String In {"GRUPO", "GRUPAMENTO", "GRUPAMENTO_RUBRICA", "GRUPAMENTO_CONTABILIZACAO", "CONTA_ESTRUTURA", "CONTA_CONTABIL",
                                 "LOTACAO", "MAPA_CUSTO", "CENTRO_CUSTO", "FICHAFINANC_HEADER", "FICHAFINANC_DETALHE", "TIPOFOLHA", "PARAMCALC",
                                 "TIPO_PLANO", "SIS_PARAM_GEF", "HISTORICO_CONTABIL", "CONTABIL_TRAB", "LANCAMENTO_CONTABIL", "RATEIO_PROJETO",
                                 "RATEIO_PROJETO_ATIV", "CONTABIL_TRAB_PROJ_ATIV", "CONTABIL_TRAB_DETALHE", "LCTO_CONTABIL_PROJ_ATIV", "PROJETO", "SIS_FOLHA_PROCESSO"}
            HSIS.BDConexao.Execute("DELETE FROM " & t)
        Next
        Consulta("INSERT INTO SIS_PARAM_GEF (TipoGEF, CodEmpresa, NroFilial, NroParam, Valor) VALUES (1, ?, 0, 51, ?), (1, ?, 0, 50, ?)", "001", "PL1", "001", "1")
        Consulta("INSERT INTO TIPO_PLANO (tplCodEmpresa, tplCodPlanoContas, tplDenominacao, tplPlanoPermanente, tplHabilitado) VALUES (?, ?, ?, 0, 0), (?, ?, ?, 1, 0)", "001", "PL1", "Plano Geral", "001", "PA", "Plano de Trabalho")
        Consulta("INSERT INTO GRUPO (grpCodEmpresa, grpCodGrupo, grpDenominacao) VALUES (?, 1, ?)", "001", "Folha")
        Consulta("INSERT INTO GRUPAMENTO (gsgCodEmpresa, gsgCodGrupo, gsgCodSubGrupo, gsgCodGrupamento, gsgDenomGrupamento) VALUES (?, 1, 1, ?, ?)", "001", "N", "Salários")
        Consulta("INSERT INTO GRUPAMENTO_RUBRICA (grrCodEmpresa, grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica, grrReferValor, grrFatorMultipl, grrFatorDivisao) VALUES (?, 1, 1, 100, 1, 1, 1)", "001")
        Consulta("INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra, cstDenominacao, cstNatureza, cstCaractOrganiz, cstIdCaracFuncTipoSalar, cstIdCaracFuncCodReceb, cstIdCaracFuncTipoPessoa, cstIdCaracFuncCodMaoObra) VALUES (?, ?, ?, ?, ?, 1, 0, 0, 0, 0)", "001", "PL1", "2101", "Salários a pagar", "2")
        Consulta("INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe, ccoCaracOrgEmpresa, ccoCodContabilExportado, ccoCodHistorico) VALUES (?, ?, ?, ?, ?, ?, 1)", "001", "PL1", "2101", "01", "000", "210101")
        Consulta("INSERT INTO GRUPAMENTO_CONTABILIZACAO (gcoCodEmpresa, gcoCodPlanoContas, gcoCodGrupo, gcoCodSubGrupo, gcoCodContaEstrutMestra, gcoPercentual, gcoReserva) VALUES (?, ?, 1, 1, ?, 100, '')", "001", "PL1", "2101")
        Consulta("INSERT INTO HISTORICO_CONTABIL (hisCodEmpresa, hisCodHistorico, hisDenominacao) VALUES (?, 1, ?)", "001", "Folha de pagamento")
        Consulta("INSERT INTO SIS_FOLHA_PROCESSO (NroProcesso, CodEmpresa, CodFolha) VALUES (4, ?, ?)", "000", "0101")
        Consulta("INSERT INTO TIPOFOLHA (tflCodEmpresa, tflCodFolha, tflDenominRotina, tflTipoFolha) VALUES (?, ?, ?, 1)", "001", "0101", "Mensal")
        Consulta("INSERT INTO PARAMCALC (pclCodEmpresa, pclCodFolha, pclDataCompetencia, pclDtInicVigencia, pclDtFimVigencia, pclCaracFolha, pclValidFolha, pclReserva) VALUES (?, ?, 202403, ?, ?, 0, 0, ?)", "001", "0101", "2024-03-01", "2024-03-31", "1")
        Consulta("INSERT INTO LOTACAO (lotCodEmpresa, lotCodLotacao, lotDenominacao) VALUES (?, ?, ?)", "001", "L1", "Administração")
        Consulta("INSERT INTO CENTRO_CUSTO (ccuCodEmpresa, ccuCodCentroCusto, ccuDenominacao) VALUES (?, ?, ?), (?, ?, ?)", "001", "CC1", "Centro 1", "001", "CC2", "Centro 2")
        Consulta("INSERT INTO MAPA_CUSTO (mapCodEmpresa, mapCodLotacao, mapCodCentroCusto, mapParticipacao) VALUES (?, ?, ?, 60), (?, ?, ?, 40)", "001", "L1", "CC1", "001", "L1", "CC2")
        Consulta("INSERT INTO FICHAFINANC_HEADER (fihCodEmpresa, fihNroFilial, fihCodLotacao, fihCodPessoa, fihDataCompet, fihTipoFolha, fihTipoFolhaSecund, fihDtInicVigencia, fihDtFimVigencia, fihCaracFolha, fihDataPagto, fihTipoSalario, fihCodRecebimento, fihTipoPessoa, fihCodMaoObra) VALUES (?, 1, ?, 7, 202403, ?, ?, ?, ?, 0, ?, ?, ?, ?, ?)", "001", "L1", "0101", "0101", "2024-03-01", "2024-03-31", "2024-03-31", "M", "1", "E", "MO")
        Consulta("INSERT INTO FICHAFINANC_DETALHE (finCodPessoa, finDataCompet, finTipoFolha, finTipoFolhaSecund, finDtInicVigencia, finDtFimVigencia, finCaracFolha, finCodigoRubrica, finValorMonetario, finValorReferencia, finProcMovIntFin) VALUES (7, 202403, ?, ?, ?, ?, 0, 100, 1000.01, 30, 0)", "0101", "0101", "2024-03-01", "2024-03-31")
    End Sub

    Private Shared Function Valor(ByVal pSql As String, ByVal ParamArray pValores() As Object) As Object
        Dim rs As ADODB.Recordset = Consulta(pSql, pValores)
        If rs.EOF Then Return Nothing
        Return rs.Fields(0).Value
    End Function

    ''' <summary>Calls one of the form's own handlers, as its control would.</summary>
    Private Shared Sub Chama(ByVal pForm As Object, ByVal pMetodo As String, ByVal ParamArray pArgs() As Object)
        pForm.GetType().GetMethod(pMetodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase).Invoke(pForm, pArgs)
    End Sub

    ''' <summary>Clicks item pIndice of the main window's Contabilização menu and returns the form it opened.</summary>
    Private Shared Function AbreMenu(ByVal pIndice As Short) As Form
        Dim lAntes As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Chama(CR77LibView.FMDI, "mnuContOpc_Click", pIndice)
        Application.DoEvents()
        Return Application.OpenForms.Cast(Of Form).First(Function(f) Not lAntes.Contains(f))
    End Function

    ''' <summary>Types the competence, searches the runs and ticks the first one.</summary>
    Private Shared Sub MarcaFolha(ByVal f As Object)
        f.txeCompet.Text = "202403"
        Chama(f, "txeCompet_LostFocus")
        Chama(f, "cmdBuscaFolhas_Click")
        f.grCot.Row = 1
        Chama(f, "grCot_Click")
    End Sub

    <Fact>
    Public Sub GeraContabilizacao()
        ZentaRia.CTLib.CT_TipoRateioProjeto = 0
        ZentaRia.CTLib.CT_TipoContabilização = 1
        Dim f As Object = AbreMenu(3)
        Assert.IsType(Of ZentaRia.f77GeraContabilizacao)(f)
        MarcaFolha(f)
        Assert.Equal("01.01", f.grCot.get_TextMatrix(1, 0))
        Responde(DialogResult.No)
        Chama(f, "cmdGeraCtbl_Click")
        f.Close()
        Assert.Equal(600.0, CDbl(Valor("SELECT cttValor FROM CONTABIL_TRAB WHERE cttCodCentroCusto = ?", "CC1")))
        Assert.Equal(400.01, CDbl(Valor("SELECT cttValor FROM CONTABIL_TRAB WHERE cttCodCentroCusto = ?", "CC2")), 2)
        Assert.Equal(400.01, CDbl(Valor("SELECT lctValorLancamento FROM LANCAMENTO_CONTABIL WHERE lctCentroCustoCredito = ?", "CC2")), 2)
        Assert.Equal(1000.01, CDbl(Valor("SELECT SUM(lctValorLancamento) FROM LANCAMENTO_CONTABIL WHERE lctCodContabCredito = ?", "210101")), 2)
        Assert.Empty(Dialogos)
    End Sub

    <Fact>
    Public Sub GeraResumoPorFilialEImprime()
        ZentaRia.CTLib.CT_TipoRateioProjeto = 0
        ZentaRia.CTLib.CT_TipoContabilização = 1
        Dim f As Object = AbreMenu(3)
        MarcaFolha(f)
        f.opGeracao(1).Checked = True
        Responde(DialogResult.OK)
        Chama(f, "cmdPlst_Click", CShort(2))
        Assert.Equal("Plano de Trabalho", f.txTpPlanoAux.Text)
        Responde(DialogResult.No)
        Chama(f, "cmdGeraCtbl_Click")
        f.Close()
        ' The user confirms the two plans; the working plan gets one account per branch, and the
        ' whole payroll posts to branch 1's.
        Assert.Equal({"Crítica"}, Dialogos)
        Assert.Equal(1000.01, CDbl(Valor("SELECT lctValorLancamento FROM LANCAMENTO_CONTABIL WHERE lctCodPlanoContas = ? AND lctCodContabCredito = ?", "PA", "1")), 2)
        Dim sRelatorio As String = IO.File.ReadAllText(IO.Path.Combine(HSIS.DiretorioTemp, "rrctfi.txt"))
        Assert.Contains("{CONTA_ESTRUTURA.cstCodPlanoContas} = 'PA'", sRelatorio)
        Assert.Contains("{LANCAMENTO_CONTABIL.lctDataCompet} = 202403", sRelatorio)
    End Sub

    <Fact>
    Public Sub GeraContabilizacaoPorProjetoEAtividade()
        ZentaRia.CTLib.CT_TipoRateioProjeto = 1
        Consulta("INSERT INTO RATEIO_PROJETO_ATIV (rtpCodEmpresa, rtpCodProjeto, rtpCodAtividade, rtpCodPessoa, rtpTipoFolha, rtpTipoFolhaSecund, rtpDataCompet, rtpDtInicVigencia, rtpDtFimVigencia, rtpCaracFolha, rtpCodigoRubrica, rtpValorReferencia, rtpValorMonetario, rtpCodLotacao) VALUES (?, ?, ?, 7, ?, ?, 202403, ?, ?, 0, 100, 0, 700.01, ?), (?, ?, ?, 7, ?, ?, 202403, ?, ?, 0, 100, 0, 300, ?)",
                 "001", "P1", "A1", "0101", "0101", "2024-03-01", "2024-03-31", "L1", "001", "P2", "A2", "0101", "0101", "2024-03-01", "2024-03-31", "L1")
        Dim f As Object = AbreMenu(3)
        Assert.IsType(Of ZentaRia.f77GeraContabilizacaoNew)(f)
        f.lstEmpresa.Selected(f.lstEmpresa.FindString("001")) = True
        f.opContbl(2).Checked = True
        f.txeCompet.Text = "202403"
        Chama(f, "txeCompet_LostFocus")
        Chama(f, "cmdBuscaFolhas_Click")
        Assert.Equal("01.01", f.grCot.get_TextMatrix(1, 1))
        f.grCot.Row = 1
        Chama(f, "grCot_Click")
        Responde(DialogResult.No)
        Chama(f, "cmdGeraCtbl_Click")
        f.Close()
        Assert.Equal({f.Caption}, Dialogos)
        Assert.Equal(1000.01, CDbl(Valor("SELECT SUM(cttValor) FROM CONTABIL_TRAB_PROJ_ATIV")), 2)
        Assert.Equal(1000.01, CDbl(Valor("SELECT SUM(lctValorLancamento) FROM LCTO_CONTABIL_PROJ_ATIV")), 2)
    End Sub

    Private Shared Function Relatorio(ByVal pArquivo As String) As String
        Return IO.File.ReadAllText(IO.Path.Combine(HSIS.DiretorioTemp, pArquivo))
    End Function

    ''' <summary>Opens the reports form on plan PL1 (the pick list's first row) and competence 2024/03.</summary>
    Private Shared Function AbreRelatorios() As Object
        Consulta("DELETE FROM TIPO_PLANO WHERE tplCodPlanoContas = ?", "PA")
        Dim f As Object = AbreMenu(5)
        Assert.IsType(Of ZentaRia.f77ContabilizacaoImprime)(f)
        f.txeCompet.Text = "202403"
        Responde(DialogResult.OK)
        Chama(f, "cmdPlst_Click", CShort(0))
        Return f
    End Function

    <Fact>
    Public Sub ImprimeRelatoriosContabeis()
        Dim f As Object = AbreRelatorios()
        f.CRTBAR1.CR_ClicaBotao(CType(9, CRToolBar80.crEnumTBBotoes))
        ' The analytic report is the default choice; the synthetic one is the second option.
        Dim sRelatorio As String = Relatorio("rrctan.txt")
        Assert.Contains("{CONTA_CONTABIL.ccoCodPlanoContas} = 'PL1' AND {LANCAMENTO_CONTABIL.lctCodEmpresa} = '001' AND  {LANCAMENTO_CONTABIL.lctDataCompet} = 202403", sRelatorio)
        f.opRel(1).Checked = True
        f.CRTBAR1.CR_ClicaBotao(CType(9, CRToolBar80.crEnumTBBotoes))
        Assert.Contains("Formula5=DtCompetAux= '202403'", Relatorio("rrctst.txt"))
        f.Close()
        Assert.Equal({"Tipos de Plano de Contas"}, Dialogos)
    End Sub

    <Fact>
    Public Sub ExportaArquivoContabil()
        Consulta("DELETE FROM RELDOC_DETAL WHERE rldCodIdent = ?", "EXPCTBL")
        Consulta("INSERT INTO RELDOC_DETAL (rldCodIdent, rldCodDetal, rldDenominacao, rldNomeExterno) VALUES (?, ?, ?, ?)", "EXPCTBL", "1", "Padrão", "rrexpc.rpt")
        Dim f As Object = AbreRelatorios()
        f.opRel(2).Checked = True
        Chama(f, "cmdPlst_Click", CShort(1))
        Assert.Equal("Padrão", f.txNmRel.Text)
        ' The export's layout is shown on screen rather than saved to a file.
        f.chkDestExp.Checked = True
        f.CRTBAR1.CR_ClicaBotao(CType(9, CRToolBar80.crEnumTBBotoes))
        f.Close()
        Assert.Equal({"Tipos de Plano de Contas", "Formatos Exp. Contabilização"}, Dialogos)
        Dim sExporta As String = Relatorio("rrexpc.txt")
        Assert.Contains("Relatorio=rrexpc.rpt", sExporta)
        Assert.Contains("{LANCAMENTO_CONTABIL.lctDataCompet} = 202403", sExporta)
        Assert.Contains("Destino=crDestinationPreview", sExporta)
    End Sub

    <Fact>
    Public Sub ImprimeMovimentoContabilIndividual()
        Consulta("DELETE FROM MATRICULA_EXTERNA WHERE mteCodPessoa = 7")
        Consulta("INSERT INTO MATRICULA_EXTERNA (mteCodPessoa, mteCodEmpresa, mteNroFilial, mteCodAgrupMatr, mteNroMatrExterno, mteNomeExtenso, mteCandidato) VALUES (7, ?, 1, ?, ?, ?, 0)", "001", "A", "0007", "Ana Teste")
        Dim f As Object = AbreMenu(7)
        Assert.IsType(Of ZentaRia.f77MovimContabilImprime)(f)
        f.txeCompet.Text = "202403"
        Responde(DialogResult.OK)
        CType(f.CRMATR1.Controls(0).Controls(1), Button).PerformClick()
        Assert.True(f.optOpc(3).Value)
        f.CRTBAR1.CR_ClicaBotao(CType(9, CRToolBar80.crEnumTBBotoes))
        f.Close()
        Assert.Contains("Selecao={CONTABIL_TRAB.cttCodEmpresa} = '001'", Relatorio("rrprvs.txt"))
        Assert.Contains("{CONTABIL_TRAB.cttCodPessoa} =7", Relatorio("rrprvs.txt"))
    End Sub

End Class
