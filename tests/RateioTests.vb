Imports System.Windows.Forms
Imports ZentaRia

''' <summary>
''' Rateio Movimento Variável: the allocation by lotação or GPS (f77RateioLotacao), its
''' pay summary (f77RateioPagResumoNvImp), payment receipts (f77ReciboPagtoImp) and export
''' (f77ExpFichaFinancNewFlex), on the payroll of Folhas.CriaFolha.
''' </summary>
Public Class RateioTests

    Public Sub New()
        ' The receipts take their icon from the main window as the VB6 form it is.
        If Not TypeOf CR77LibView.FMDI Is VBLibrary.VB6Form Then CR77LibView.FMDI = New VBLibrary.VB6Form
        CriaFolha()
        Executa("DELETE FROM SIS_OPCAO_MODULO WHERE NroModulo = 6 AND NroOpcao = 8",
                "INSERT INTO SIS_OPCAO_MODULO VALUES (6, 8, '1')",
                "DELETE FROM HIST_COD_GFIP")
    End Sub

    <Fact>
    Public Sub LotacaoBuscaFolhasEGeraRateio()
        Executa("INSERT INTO MOVIMENTO VALUES (901, 202403, '0101', '2024-03-01', 10, 'L1', 1, 0), (901, 202403, '0101', '2024-03-01', 10, 'L2', 3, 0)")
        Dim f As New f77RateioLotacao
        f.Show(0)
        BuscaEMarca(f)
        Assert.Equal("01.01", f.grCot.get_TextMatrix(1, 0))
        Responde(DialogResult.Yes)
        Aciona(f, "cmdGeraRateio_Click")
        ' The salary splits by the movements' shares, the last lotação taking the rest.
        Assert.Equal(250.0, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'L1' AND rtlCodigoRubrica = 10"))
        Assert.Equal(750.0, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'L2' AND rtlCodigoRubrica = 10"))
        f.Close()
    End Sub

    <Fact>
    Public Sub LotacaoCotacaoNaImpressao()
        Dim f = GeraRateio()
        f.SSTab1.Tab = 1
        EscolheCotacao(f)
        ' The report's amounts are multiplied by value x multiplier / divisor.
        ApagaRelatorio("rrrtfl")
        f.CRTBAR1.CR_ClicaBotao(9)
        Assert.Contains("Cotacao= 2.5", Relatorio("rrrtfl"))
        f.Close()
    End Sub

    <Fact>
    Public Sub FolhaResumoComCotacao()
        Dim f = GeraRateio()
        Aciona(f, "cmdFolhaResumo_Click")
        Dim r = ZentaRia.My.MyProject.Forms.f77RateioPagResumoNvImp
        r.opRes(2).Checked = True
        EscolheCotacao(r)
        ApagaRelatorio("rrfrlt")
        r.CRTBAR1.CR_ClicaBotao(9)
        Assert.Contains("{FOLHA_RESUMO.CodRelatorio} = 'FOLRAT'", Relatorio("rrfrlt"))
        ' The rubric's 1000 by the quotation, 2.5.
        Assert.Equal(2500.0, Valor("SELECT Valor1 FROM FOLHA_RESUMO WHERE CodRelatorio = 'FOLRAT' AND TipoSecao = 5 AND CodRubrica1 = 10"))
        r.Close()
        f.Close()
    End Sub

    ''' <summary>Rubric 10 split by the days of March in each lotação (HIST_LOTACAO) or GPS code (HIST_COD_GFIP).</summary>
    <Fact>
    Public Sub RateioPelosDiasDoHistorico()
        Executa("UPDATE RUBRICA SET rubParticipaRateio = 3 WHERE rubCodigoRubrica = 10",
                "INSERT INTO HIST_LOTACAO VALUES (901, '2020-01-01', '001', 1, 'L1'), (901, '2024-03-11', '001', 1, 'L2')",
                "INSERT INTO HIST_COD_GFIP VALUES (901, '2020-01-01', '001', '10'), (901, '2024-03-11', '001', '20')")
        ' 10 days of 31 (0.322581) and the rest, for the value and for the reference.
        GeraRateio().Close()
        Assert.Equal({322.58, 9.68}, Linha("L1"))
        Assert.Equal({677.42, 20.32}, Linha("L2"))
        Executa("UPDATE SIS_OPCAO_MODULO SET Valor = '2' WHERE NroModulo = 6 AND NroOpcao = 8")
        GeraRateio().Close()
        Assert.Equal({322.58, 9.68}, Linha("10"))
        Assert.Equal({677.42, 20.32}, Linha("20"))
    End Sub

    ''' <summary>A GPS code change with no code counts its days under the run's own code, G1.</summary>
    <Fact>
    Public Sub RateioPeloHistoricoSemCodigo()
        Executa("UPDATE RUBRICA SET rubParticipaRateio = 3 WHERE rubCodigoRubrica = 10",
                "UPDATE SIS_OPCAO_MODULO SET Valor = '2' WHERE NroModulo = 6 AND NroOpcao = 8",
                "INSERT INTO HIST_COD_GFIP VALUES (901, '2020-01-01', '001', '10'), (901, '2024-03-11', '001', NULL)")
        GeraRateio().Close()
        Assert.Equal({322.58, 9.68}, Linha("10"))
        Assert.Equal({677.42, 20.32}, Linha("G1"))
    End Sub

    ''' <summary>The other windows of days, up to the termination on 20/03: from the contract's start (type 4), from the
    ''' year's start (5, thirteenth salary) and from the acquisition period's start (7, termination).</summary>
    <Fact>
    Public Sub RateioPelasJanelasDoContrato()
        Executa("UPDATE PESSOA_FUNC SET pfuDtInicioContrato = '2023-07-01'",
                "UPDATE PESSOA_FIS_FUNC SET pffDtRescisao = '2024-03-20', pffPerAquisitivo = '2024-01-15'",
                "INSERT INTO HIST_LOTACAO VALUES (901, '2020-01-01', '001', 1, 'L1'), (901, '2024-03-11', '001', 1, 'L2')")
        For Each vCaso In {({4, 962.12, 37.88}), ({5, 875.0, 125.0}), ({7, 848.49, 151.51})}
            Executa("UPDATE RUBRICA SET rubParticipaRateio = " & vCaso(0) & " WHERE rubCodigoRubrica = 10")
            GeraRateio().Close()
            Assert.Equal({vCaso(1), vCaso(2)}, {Linha("L1")(0), Linha("L2")(0)})
        Next
    End Sub

    ''' <summary>Second phase: INSS follows the lotações of its base (rubric 10) and the net pay is each lotação's pay less its deductions.</summary>
    <Fact>
    Public Sub RateioPelaBaseELiquido()
        Executa("INSERT INTO MOVIMENTO VALUES (901, 202403, '0101', '2024-03-01', 10, 'L1', 1, 0), (901, 202403, '0101', '2024-03-01', 10, 'L2', 3, 0)",
                "UPDATE RUBRICA SET rubParticipaRateio = 2, rubRateioRubrBase = 50 WHERE rubCodigoRubrica = 20",
                "INSERT INTO RUBRICA (rubCodEmpresa, rubCodigoRubrica, rubDenominacao, rubTipo, rubParticipaRateio, rubRateioRubrBase, rubIndImpressao, rubPrioridade, rubVincGeral) VALUES ('001', 999, 'Líquido', 'L', 2, 50, 6, 9, 'Liquido')",
                "INSERT INTO FICHAFINANC_DETALHE VALUES (901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 999, 0, 900, 0)",
                "DELETE FROM BASE", "INSERT INTO BASE VALUES (50, 10, 1, 1)")
        GeraRateio().Close()
        Assert.Equal(25.0, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'L1' AND rtlCodigoRubrica = 20"))
        Assert.Equal(75.0, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'L2' AND rtlCodigoRubrica = 20"))
        Assert.Equal(225.0, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'L1' AND rtlCodigoRubrica = 999"))
        Assert.Equal(675.0, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'L2' AND rtlCodigoRubrica = 999"))
    End Sub

    Private Function Linha(ByVal pLotacao As String) As Double()
        Dim rs = Consulta("SELECT rtlValorMonetario, rtlValorReferencia FROM RATEIO_LOTAC WHERE rtlCodLotacao = ? AND rtlCodigoRubrica = 10", pLotacao)
        Return {rs.Fields(0).Value, rs.Fields(1).Value}
    End Function

    ''' <summary>Opens the allocation screen on the generated March run, ticked, as the user leaves it.</summary>
    Private Function GeraRateio() As f77RateioLotacao
        Dim f As New f77RateioLotacao
        f.Show(0)
        BuscaEMarca(f)
        Responde(DialogResult.Yes)
        Aciona(f, "cmdGeraRateio_Click")
        Return f
    End Function

    <Fact>
    Public Sub LotacaoImprimeRateio()
        Dim f = GeraRateio()
        f.opRes(2).Checked = True
        ApagaRelatorio("rrrtlt")
        f.CRTBAR1.CR_ClicaBotao(9)
        Dim sRel = Relatorio("rrrtlt")
        Assert.Contains("{RATEIO_LOTAC.rtlDataCompet} = 202403 AND (({RATEIO_LOTAC.rtlTipoFolhaSecund} = '0101'", sRel)
        Assert.Contains("EstrLot= 1", sRel)
        f.Close()
    End Sub

    ''' <summary>Branch 0002 chosen by its number: the summary totals only lotação L2's share, moved to branch 2, and the receipts select branch 2.</summary>
    <Fact>
    Public Sub FilialEspecificaNaFolhaResumoENoRecibo()
        Executa("DELETE FROM FILIAL WHERE filNroFilial = 2", "INSERT INTO FILIAL (filCodEmpresa, filNroFilial, filNomeFilial) VALUES ('001', 2, 'Filial 2')", "DELETE FROM RELDOC_DETAL WHERE rldCodIdent = 'RECPAGTO'",
                "INSERT INTO RELDOC_DETAL (rldCodIdent, rldCodDetal, rldDenominacao, rldNomeExterno) VALUES ('RECPAGTO', '01', 'Recibo', 'rrrecp01')",
                "INSERT INTO MOVIMENTO VALUES (901, 202403, '0101', '2024-03-01', 10, 'L1', 1, 0), (901, 202403, '0101', '2024-03-01', 10, 'L2', 3, 0)")
        Try
            Dim f = GeraRateio()
            Executa("UPDATE RATEIO_LOTAC SET rtlNroFilial = 2 WHERE rtlCodLotacao = 'L2'")
            Aciona(f, "cmdFolhaResumo_Click")
            Dim r = ZentaRia.My.MyProject.Forms.f77RateioPagResumoNvImp
            r.optOpc(1).Checked = True
            r.cbFilial.ListIndex = 2
            r.cbFilialF.ListIndex = 2
            r.CRTBAR1.CR_ClicaBotao(9)
            Assert.Equal(750.0, Valor("SELECT Valor1 FROM FOLHA_RESUMO WHERE CodRelatorio = 'FOLRAT' AND TipoSecao = 5 AND CodRubrica1 = 10"))
            r.Close()
            Aciona(f, "cmdReciboPagto_Click")
            Dim p = ZentaRia.My.MyProject.Forms.f77ReciboPagtoImp
            Responde(DialogResult.OK)
            p.cmdPLst(1).PerformClick()
            p.optOpc(1).Checked = True
            p.cbFilial.ListIndex = 2
            ApagaRelatorio("rrrecp01")
            p.CRTBAR1.CR_ClicaBotao(9)
            Assert.Contains("{FICHAFINANC_HEADER.fihNroFilial} = 2", Relatorio("rrrecp01"))
            p.Close()
            f.Close()
        Finally
            Executa("DELETE FROM FILIAL WHERE filNroFilial = 2")
        End Try
    End Sub

    ''' <summary>Prints the receipts of the generated run with the model chosen in the form's list.</summary>
    Private Function ImprimeRecibos() As String
        Executa("DELETE FROM RELDOC_DETAL WHERE rldCodIdent = 'RECPAGTO'",
                "INSERT INTO RELDOC_DETAL (rldCodIdent, rldCodDetal, rldDenominacao, rldNomeExterno) VALUES ('RECPAGTO', '01', 'Recibo', 'rrrecp01')")
        Dim f = GeraRateio()
        Aciona(f, "cmdReciboPagto_Click")
        Dim r = ZentaRia.My.MyProject.Forms.f77ReciboPagtoImp
        Responde(DialogResult.OK)
        r.cmdPLst(1).PerformClick()
        ApagaRelatorio("rrrecp01")
        r.CRTBAR1.CR_ClicaBotao(9)
        r.Close()
        f.Close()
        Return Relatorio("rrrecp01")
    End Function

    <Fact>
    Public Sub LotacaoReciboPagto()
        Dim sRel = ImprimeRecibos()
        Assert.Contains("{FICHAFINANC_HEADER.fihTipoFolhaSecund} = '0101'", sRel)
        Assert.DoesNotContain("Not ({FICHAFINANC_HEADER.fihCodPessoa} IN", sRel)
    End Sub

    ''' <summary>A run whose type leaves out zero net pay prints no receipt for the person whose net (rubric 999) is zero.</summary>
    <Fact>
    Public Sub ReciboDeixaDeForaLiquidoZero()
        Executa("UPDATE TIPOFOLHA SET tflLiqZero = 1",
                "INSERT INTO RUBRICA (rubCodEmpresa, rubCodigoRubrica, rubDenominacao, rubTipo, rubParticipaRateio, rubIndImpressao, rubPrioridade) VALUES ('001', 999, 'Líquido', 'L', 1, 6, 9)",
                "INSERT INTO FICHAFINANC_DETALHE VALUES (901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 999, 0, 0, 0)")
        Assert.Contains("Not ({FICHAFINANC_HEADER.fihCodPessoa} IN [901])", ImprimeRecibos())
    End Sub

    ''' <summary>The generation's checks: no run ticked, and a run not flagged for the allocation that the user declines.</summary>
    <Fact>
    Public Sub GeracaoRecusada()
        Dim f As New f77RateioLotacao
        f.Show(0)
        BuscaEMarca(f)
        Aciona(f, "grCot_Click")
        Responde(DialogResult.OK)
        Aciona(f, "cmdGeraRateio_Click")
        Assert.Equal({"Crítica"}, Dialogos)
        f.grCot.Row = 1
        Aciona(f, "grCot_Click")
        Responde(DialogResult.No)
        Aciona(f, "cmdGeraRateio_Click")
        Assert.Equal({"Aviso"}, Dialogos)
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM RATEIO_LOTAC")))
        f.Close()
    End Sub

    ''' <summary>Declining a second ticked run that is not flagged keeps the allocation stored for the first.</summary>
    <Fact>
    Public Sub GeracaoRecusadaGuardaORateioGravado()
        Executa("INSERT INTO TIPOFOLHA (tflCodEmpresa, tflCodFolha, tflDenominFolha, tflDenominRotina, tflTipoFolha, tflFolhaConsolidadora) VALUES ('001', '0102', 'Férias', 'Férias', 7, 0)",
                "INSERT INTO PARAMCALC VALUES ('001', '0102', 202403, '2024-03-01', '2024-03-31', 0, 0, '2024-04-05', 0, '')",
                "DELETE FROM SIS_FOLHA_PROCESSO WHERE NroProcesso = 5", "INSERT INTO SIS_FOLHA_PROCESSO VALUES (5, '000', '0101')")
        Try
            Dim f = GeraRateio()
            f.grCot.Row = 2
            Aciona(f, "grCot_Click")
            Responde(DialogResult.No)
            Aciona(f, "cmdGeraRateio_Click")
            Assert.Equal({"Aviso"}, Dialogos)
            Assert.Equal(1000.0, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'L1' AND rtlCodigoRubrica = 10"))
            f.Close()
        Finally
            Executa("DELETE FROM SIS_FOLHA_PROCESSO WHERE NroProcesso = 5")
        End Try
    End Sub

    ''' <summary>The export screen with March chosen and grouping 1 (subgroup 1 "Proventos", rubric 10) picked through its list and the Matrícula field chosen.</summary>
    Private Function AbreExportacao() As f77ExpFichaFinancNewFlex
        Executa("DELETE FROM GRUPO", "DELETE FROM GRUPAMENTO", "DELETE FROM GRUPAMENTO_RUBRICA", "DELETE FROM MATRICULA_EXTERNA", "DELETE FROM PESSOA_PESS", "DELETE FROM LOTACAO WHERE lotCodLotacao IN ('L1', 'L2')",
                "INSERT INTO LOTACAO (lotCodEmpresa, lotCodLotacao, lotDenominacao, lotHabilitado) VALUES ('001', 'L1', 'Obra Norte', 0), ('001', 'L2', 'Obra Sul', 0)",
                "INSERT INTO GRUPO VALUES ('001', 1, 'Rateio')",
                "INSERT INTO GRUPAMENTO VALUES ('001', 1, 1, 'V', 'Proventos')",
                "INSERT INTO GRUPAMENTO_RUBRICA VALUES ('001', 1, 1, 10, 0, 1, 1)",
                "INSERT INTO MATRICULA_EXTERNA (mteCodPessoa, mteCodEmpresa, mteNroFilial, mteNroMatrExterno, mteNomeExtenso, mteUltSituacao) VALUES (901, '001', 1, '901', 'Ana Teste', '01')",
                "INSERT INTO PESSOA_PESS (pesCodPessoa, pesNomeReduzido) VALUES (901, 'Ana')",
                "INSERT INTO RATEIO_LOTAC (rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, rtlTipoFolha, rtlTipoFolhaSecund, rtlDataCompet, rtlDtInicVigencia, rtlDtFimVigencia, rtlCaracFolha, rtlCodigoRubrica, rtlValorReferencia, rtlValorMonetario) VALUES " &
                "('001', 1, 'L1', 901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 10, 10, 250), ('001', 1, 'L2', 901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 10, 20, 750)")
        Dim f As New f77ExpFichaFinancNewFlex
        f.Show(0)
        f.mskCompet.Text = "202403"
        f.mskCompetFinal.Text = "202403"
        Responde(DialogResult.OK)
        f.cmdPLst(0).PerformClick()
        f.SSTab1.Tab = 10
        f.lstCampos(0).Selected(5) = True
        f.cmdAdicionaOuRemove(0).PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub ExportaRateio()
        Dim f = AbreExportacao()
        f.lstCampos(0).Selected(4) = True
        f.lstCampos(0).Selected(6) = True
        f.cmdAdicionaOuRemove(0).PerformClick()
        ' Código Lotação goes up one place, before Código Pessoa.
        f.lstCampos(1).Selected(2) = True
        f.cmdCimaOuBaixo(0).PerformClick()
        Dim sArquivo = IO.Path.Combine(CR77LibLogin.HSIS.DiretorioTemp, "ExpRateio.csv")
        IO.File.Delete(sArquivo)
        Atende("Gravar Arquivo em", Sub(d) d.AcceptButton.PerformClick())
        f.cmdGerar(0).PerformClick()
        ' The period's label, the columns, then one line per person and lotação with the subgroup's value.
        Assert.Equal({";;;Marco-2024;", "Matrícula;Código Lotação;Código Pessoa;Proventos", "901;L1               ;901;250,00", "901;L2               ;901;750,00"}, IO.File.ReadAllLines(sArquivo))
        f.Close()
    End Sub

    ''' <summary>The synthetic model: one line per company, branch and lotação, its rubrics summed by subgroup.</summary>
    <Fact>
    Public Sub ExportaRateioSinteticoPorLotacao()
        Dim f = AbreExportacao()
        Executa("INSERT INTO GRUPAMENTO_RUBRICA VALUES ('001', 1, 1, 20, 0, 1, 1)",
                "INSERT INTO RATEIO_LOTAC (rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, rtlTipoFolha, rtlTipoFolhaSecund, rtlDataCompet, rtlDtInicVigencia, rtlDtFimVigencia, rtlCaracFolha, rtlCodigoRubrica, rtlValorReferencia, rtlValorMonetario) VALUES " &
                "('001', 1, 'L1', 901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 20, 0, 100)")
        f.SSTab1.Tab = 0
        f.OptMod(1).PerformClick()
        Assert.Equal(CheckState.Checked, f.chkQuebraEFL.CheckState)
        Dim sArquivo = IO.Path.Combine(CR77LibLogin.HSIS.DiretorioTemp, "ExpRateio.csv")
        IO.File.Delete(sArquivo)
        Atende("Gravar Arquivo em", Sub(d) d.AcceptButton.PerformClick())
        f.cmdGerar(0).PerformClick()
        Assert.Equal({";;;;Marco-2024;", "Empresa;Filial;CodLotacao;Lotacao;Proventos", "001;1;L1               ;OBRA NORTE                    ;350,00", "001;1;L2               ;OBRA SUL                      ;750,00"},
                     IO.File.ReadAllLines(sArquivo))
        f.Close()
    End Sub

    <Fact>
    Public Sub ImprimeFichaFinanceiraSoMontaFiltros()
        Dim f = AbreExportacao()
        ' The toolbar's print, "Imprime Ficha Financeira" (both hidden), validates and builds the
        ' filters only: no save dialog, no message.
        Responde(DialogResult.OK)
        f.CRTBAR1.CR_ClicaBotao(9)
        Assert.Empty(Dialogos)
        f.mskCompet.Text = ""
        f.CRTBAR1.CR_ClicaBotao(9)
        Assert.Equal({"Crítica"}, Dialogos)
        f.Close()
    End Sub

    <Fact>
    Public Sub ConsultaSalvaRecuperaEExclui()
        Executa("DELETE FROM GRL_INFOR_ALVO_N WHERE griTipoBanco = 55", "DELETE FROM GRL_INFOR_ALVO_CLAUS WHERE gicTipoBanco = 55")
        Dim f = AbreExportacao()
        f.lstEmpresa.Selected(0) = True
        ' A field listed before Matrícula but added after it keeps its place behind it.
        f.lstCampos(0).Selected(4) = True
        f.cmdAdicionaOuRemove(0).PerformClick()
        f.cmdSalvaCons.PerformClick()
        f.CRTBAR2.CR_ClicaBotao(1)
        Assert.Equal("0001", f.TxCodigo.Text)
        f.TxNome.Text = "Rateio de março"
        f.CRTBAR2.CR_ClicaBotao(6)
        f.CRTBAR2.CR_ClicaBotao(10)

        ' Back to the empty filters, then the saved query marks them again.
        f.cmdInicializaFiltros.PerformClick()
        Assert.Equal(0, f.lstCampos(1).ListCount)
        f.cmdPLst(2).PerformClick()
        Assert.Equal("Rateio de março", f.TxNomeConsulta.Text)
        Assert.True(f.lstEmpresa.Selected(0))
        Assert.Equal("006 - Matrícula", f.lstCampos(1).List(0))
        Assert.Equal("005 - Código Pessoa", f.lstCampos(1).List(1))

        f.cmdSalvaCons.PerformClick()
        Responde(DialogResult.Yes)
        f.CRTBAR2.CR_ClicaBotao(5)
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM GRL_INFOR_ALVO_N WHERE griTipoBanco = 55")))
        f.Close()
    End Sub

End Class
