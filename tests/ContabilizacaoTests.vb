Imports System.Windows.Forms
Imports CR77LibLogin

''' <summary>
''' Contabilização: generating the accounting entries from the allocated payroll, and its reports.
''' </summary>
Public Class ContabilizacaoTests

    <Fact>
    Public Sub GeraContabilizacao()
        IntegracaoTests.Cenario()
        Dim f As New ZentaRia.f77GeraContabilizacao
        f.Show()
        BaseTeste.Responde(DialogResult.Yes)
        f.txeCompet.Text = "202403"
        IntegracaoTests.Chama(f, "txeCompet_LostFocus")
        IntegracaoTests.Chama(f, "cmdBuscaFolhas_Click")
        Assert.Equal("01.01", f.grCot.TextMatrix(1, 0))
        f.grCot.Row = 1
        IntegracaoTests.Chama(f, "grCot_Click")
        f.opContbl(1).Value = True
        f.opGeracao(0).Value = True
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
        f.Close()

        ' The work lines split 1000.01 by the lotação's 60/40 cost centres.
        Assert.Equal(600.0, CDbl(IntegracaoTests.Valor("SELECT cttValor FROM CONTABIL_TRAB WHERE cttCodCentroCusto = ?", "CC1")))
        Assert.Equal(400.01, CDbl(IntegracaoTests.Valor("SELECT cttValor FROM CONTABIL_TRAB WHERE cttCodCentroCusto = ?", "CC2")), 2)
        ' The postings of account 2101 add up to the payroll value.
        Assert.Equal(1000.01, CDbl(IntegracaoTests.Valor("SELECT SUM(lctValorLancamento) FROM LANCAMENTO_CONTABIL WHERE lctCodContaEstrutMestra = ?", "2101")), 2)
    End Sub

    ''' <summary>The report's job as the report stand-in received it.</summary>
    Private Shared Function Relatorio(ByVal pNome As String) As String
        Return IO.File.ReadAllText(IO.Path.Combine(HSIS.DiretorioTemp, pNome & ".txt"))
    End Function

    <Fact>
    Public Sub ImprimeContabilizacao()
        IntegracaoTests.Cenario()
        IO.File.Delete(IO.Path.Combine(HSIS.DiretorioTemp, "rrctan.txt"))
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
    End Sub

    <Fact>
    Public Sub ImprimeMovimentoIndividual()
        IntegracaoTests.Cenario()
        IO.File.Delete(IO.Path.Combine(HSIS.DiretorioTemp, "rrprvs.txt"))
        Dim f As New ZentaRia.f77MovimContabilImprime
        f.Show()
        BaseTeste.Responde(DialogResult.OK)
        f.txeCompet.Text = "202403"
        f.optOpc(0).Value = True
        f.CRTBAR1.CR_ClicaBotao(CType(9, CRToolBar80.crEnumTBBotoes))
        f.Close()

        Dim sJob As String = Relatorio("rrprvs")
        Assert.Contains("{CONTABIL_TRAB.cttCodEmpresa} = '001'", sJob)
        Assert.Contains("DtCompetAux= '202403'", sJob)
    End Sub

    <Fact>
    Public Sub GeraContabilizacaoProjetos()
        IntegracaoTests.Cenario()
        Dim f As New ZentaRia.f77GeraContabilizacaoNew
        f.Show()
        BaseTeste.Responde(DialogResult.Yes)
        f.lstEmpresa.Selected(0) = True
        f.lstTpFolha.Selected(0) = True
        f.txeCompet.Text = "202403"
        IntegracaoTests.Chama(f, "txeCompet_LostFocus")
        IntegracaoTests.Chama(f, "cmdBuscaFolhas_Click")
        Assert.Equal("01.01", f.grCot.TextMatrix(1, 1))
        f.grCot.Row = 1
        IntegracaoTests.Chama(f, "grCot_Click")
        f.opContbl(1).Value = True
        f.opGeracao(0).Value = True
        IntegracaoTests.Chama(f, "cmdGeraCtbl_Click")
        f.Close()

        Assert.Equal(1000.01, CDbl(IntegracaoTests.Valor("SELECT SUM(cttValor) FROM CONTABIL_TRAB")), 2)
        Assert.Equal(1000.01, CDbl(IntegracaoTests.Valor("SELECT SUM(lctValorLancamento) FROM LANCAMENTO_CONTABIL WHERE lctCodContaEstrutMestra = ?", "2101")), 2)
    End Sub

    <Fact>
    Public Sub ExportaContabilizacao()
        IntegracaoTests.Cenario()
        IntegracaoTests.Executa("DELETE FROM RELDOC_DETAL")
        IntegracaoTests.Executa("INSERT INTO RELDOC_DETAL (rldCodIdent, rldCodDetal, rldDenominacao, rldNomeExterno) VALUES (?, ?, ?, ?)", "EXPCTBL", "01", "Exportação contábil", "rrctex.rpt")
        IO.File.Delete(IO.Path.Combine(HSIS.DiretorioTemp, "rrctex.txt"))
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
