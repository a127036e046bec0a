Imports System.Windows.Forms
Imports ZentaRia

''' <summary>
''' The payroll of March 2024 that the Apropriação and Rateio tests allocate: run 01.01 of company
''' 001, person 901 in lotação L1 with salary (rubric 10, allocated) and INSS (rubric 20, not
''' allocated), and the screen's helpers.
''' </summary>
Public Module Folhas

    Public Sub Executa(ByVal ParamArray pSql() As String)
        For Each s As String In pSql
            CR77LibLogin.HSIS.BDConexao.Execute(s)
        Next
    End Sub

    Public Function Valor(ByVal pSql As String) As Object
        Dim rs = CR77LibLogin.HSIS.BDConexao.Execute(pSql)
        If rs.EOF Then Return Nothing
        Return rs.Fields(0).Value
    End Function

    Public Sub CriaFolha()
        AbreSessao()
        ' The forms take their icon from the main window, a VB6 form.
        If Not TypeOf CR77LibView.FMDI Is VBLibrary.VB6Form Then CR77LibView.FMDI = New VBLibrary.VB6MdiForm
        Executa("DELETE FROM TIPOFOLHA", "DELETE FROM PARAMCALC", "DELETE FROM RUBRICA", "DELETE FROM FICHAFINANC_HEADER",
                "DELETE FROM FICHAFINANC_DETALHE", "DELETE FROM PROJETO_PESSOA", "DELETE FROM RATEIO_PROJETO", "DELETE FROM RATEIO_LOTAC",
                "DELETE FROM HIST_LOTACAO", "DELETE FROM MOVIMENTO", "DELETE FROM PESSOA_FUNC", "DELETE FROM PESSOA_FIS_FUNC",
                "INSERT INTO TIPOFOLHA (tflCodEmpresa, tflCodFolha, tflDenominFolha, tflDenominRotina, tflTipoFolha, tflFolhaConsolidadora) VALUES ('001', '0101', 'Mensal', 'Folha Mensal', 1, 0)",
                "INSERT INTO PARAMCALC VALUES ('001', '0101', 202403, '2024-03-01', '2024-03-31', 0, 0, '2024-04-05', 0, '')",
                "INSERT INTO RUBRICA (rubCodEmpresa, rubCodigoRubrica, rubDenominacao, rubTipo, rubParticipaRateio, rubIndImpressao, rubPrioridade) VALUES ('001', 10, 'Salário', 'P', 1, 6, 1), ('001', 20, 'INSS', 'D', 0, 6, 2)",
                "INSERT INTO FICHAFINANC_HEADER (fihCodPessoa, fihTipoFolha, fihTipoFolhaSecund, fihDataCompet, fihDtInicVigencia, fihDtFimVigencia, fihCaracFolha, fihCodEmpresa, fihNroFilial, fihCodLotacao, fihDataPagto, fihCodGRPS, fihNroMatrExterno, fihNomeExtenso, fihCodCargo, fihSalario, fihDepIRRF, fihDepSalFamilia) VALUES (901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, '001', 1, 'L1', '2024-04-05', 'G1', '901', 'Ana Teste', 'C1', 1000, 0, 0)",
                "INSERT INTO FICHAFINANC_DETALHE VALUES (901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 10, 30, 1000, 0), (901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 20, 0, 100, 0)",
                "INSERT INTO PESSOA_FUNC (pfuCodPessoa, pfuDtInicioContrato) VALUES (901, '2020-01-01')",
                "INSERT INTO PESSOA_FIS_FUNC (pffCodPessoa) VALUES (901)")
    End Sub

    ''' <summary>Runs a form's handler as its control's event or the user's keyboard does.</summary>
    Public Sub Aciona(ByVal pForm As Object, ByVal pHandler As String, ByVal ParamArray pArgs() As Object)
        pForm.GetType().GetMethod(pHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase).Invoke(pForm, pArgs)
    End Sub

    ''' <summary>Types the competence, searches the runs and ticks the first one.</summary>
    Public Sub BuscaEMarca(ByVal f As VBLibrary.VB6Form)
        Dim oForm As Object = f
        oForm.txeCompet.Text = "202403"
        Aciona(f, "txeCompet_LostFocus")
        Aciona(f, "cmdBuscaFolhas_Click")
        oForm.grCot.Row = 1
        Aciona(f, "grCot_Click")
    End Sub

    Private WithEvents mDialogo As Timer
    Private mTitulo As String
    Private mAcao As Action(Of Object)

    ''' <summary>From now on, the modal dialog titled pTitulo gets pAcao, as the user's answer, before
    ''' Responde's next turn closes it.</summary>
    Public Sub Atende(ByVal pTitulo As String, ByVal pAcao As Action(Of Object))
        Responde(DialogResult.OK)
        mTitulo = pTitulo
        Atendido = pTitulo
        mAcao = pAcao
        mDialogo = New Timer With {.Interval = 20, .Enabled = True}
    End Sub

    Private Sub mDialogo_Tick() Handles mDialogo.Tick
        For Each d As Form In Application.OpenForms
            If d.Modal And d.Text = mTitulo Then
                mDialogo.Stop()
                Atendido = Nothing
                mAcao(d)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Picks the dollar through the form's list (cmdPLst(pLista)) and its March quotation, 5 x 2 / 4, through the quotation screen.</summary>
    Public Sub EscolheCotacao(ByVal f As Object, Optional ByVal pLista As Short = 2)
        Executa("DELETE FROM INDIC_ECONOMICO", "DELETE FROM INDICE_FATOR",
                "INSERT INTO INDIC_ECONOMICO VALUES ('USD', 'Dólar')", "INSERT INTO INDICE_FATOR VALUES ('USD', '2024-03-01', 5, 2, 4, '')")
        Responde(DialogResult.OK)
        f.cmdPLst(pLista).PerformClick()
        Atende("Cotação", Sub(d)
                              DirectCast(d, f77Cotacao).lstCotacao.SelectedIndex = 0
                              DirectCast(d, f77Cotacao).cmdConfirma.PerformClick()
                          End Sub)
        f.cmdCotacao.PerformClick()
        Assert.Equal("01/03/2024", f.txeDataCotac.Text)
    End Sub

    ''' <summary>The report's job as the report stand-in received it.</summary>
    Public Function Relatorio(ByVal pNome As String) As String
        Return IO.File.ReadAllText(IO.Path.Combine(CR77LibLogin.HSIS.DiretorioTemp, pNome & ".txt"))
    End Function

    ''' <summary>Deletes the reports' files before a print, so that only the test's own print can be read.</summary>
    Public Sub ApagaRelatorio(ByVal ParamArray pNomes() As String)
        For Each sNome In pNomes
            IO.File.Delete(IO.Path.Combine(CR77LibLogin.HSIS.DiretorioTemp, sNome & ".txt"))
        Next
    End Sub

End Module

''' <summary>
''' Apropriação menu: allocation of the payroll to projects and cost centres, its prints and the
''' quotation of an indicator.
''' </summary>
Public Class ApropriacaoTests

    Public Sub New()
        CriaFolha()
        Executa("INSERT INTO PROJETO_PESSOA VALUES (901, 'P1', 202401, 0, 60, 1), (901, 'P2', 202401, 0, 40, 0)")
        CTLib.CT_TipoRateioProjeto = 0
        CTLib.CT_RateioProjetoLotac = 0
    End Sub

    <Fact>
    Public Sub ProjetoBuscaFolhasEGeraRateio()
        Dim f As New f77ApropriaProjetoLotac
        f.Show(0)
        f.lstTpFolha.set_Selected(0, True)
        BuscaEMarca(f)
        Assert.Equal("01.01", f.grCot.get_TextMatrix(1, 1))
        Assert.Equal("Folha Mensal", f.grCot.get_TextMatrix(1, 2))

        Responde(DialogResult.Yes)
        Aciona(f, "cmdGeraRateio_Click")
        ' The allocated salary splits 60/40, the last project taking the rest; INSS goes whole to the main project.
        Assert.Equal(600.0, Valor("SELECT rtpValorMonetario FROM RATEIO_PROJETO WHERE rtpCodProjeto = 'P1' AND rtpCodigoRubrica = 10"))
        Assert.Equal(400.0, Valor("SELECT rtpValorMonetario FROM RATEIO_PROJETO WHERE rtpCodProjeto = 'P2' AND rtpCodigoRubrica = 10"))
        Assert.Equal(100.0, Valor("SELECT SUM(rtpValorMonetario) FROM RATEIO_PROJETO WHERE rtpCodProjeto = 'P1' AND rtpCodigoRubrica = 20"))
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM RATEIO_PROJETO WHERE rtpCodProjeto = 'P2' AND rtpCodigoRubrica = 20")))
        f.Close()
    End Sub

    ''' <summary>The allocation by project and lotação, run on the March payroll with its answer Yes; the form stays open.</summary>
    Private Function GeraPorLotacao() As f77ApropriaProjetoLotac
        Dim f As New f77ApropriaProjetoLotac
        f.Show(0)
        f.lstTpFolha.set_Selected(0, True)
        BuscaEMarca(f)
        Responde(DialogResult.Yes)
        Aciona(f, "cmdGeraRateio_Click")
        Return f
    End Function

    <Fact>
    Public Sub ProjetoAtividadePorLotacao()
        Executa("DELETE FROM PROJETO_PESSOA_ATIV", "DELETE FROM RATEIO_PROJETO_ATIV", "DELETE FROM HIST_COD_GFIP",
                "INSERT INTO PROJETO_PESSOA_ATIV VALUES (901, 'P1', 'A1', 202401, 0, 100, 1)",
                "INSERT INTO MOVIMENTO VALUES (901, 202403, '0101', '2024-03-01', 10, 'L1', 1, 0), (901, 202403, '0101', '2024-03-01', 10, 'L2', 3, 0)",
                "INSERT INTO SIS_OPCAO_MODULO (NroModulo, NroOpcao, Valor) VALUES (6, 8, '1') ON DUPLICATE KEY UPDATE Valor = '1'")
        CTLib.CT_TipoRateioProjeto = 1
        CTLib.CT_RateioProjetoLotac = 1
        Dim f = GeraPorLotacao()
        ' The lotação split (by the movements' shares) comes first; each lotação's share then goes to the activity.
        Assert.Equal(750.0, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'L2' AND rtlCodigoRubrica = 10"))
        Assert.Equal(250.0, Valor("SELECT rtpValorMonetario FROM RATEIO_PROJETO_ATIV WHERE rtpCodProjeto = 'P1' AND rtpCodAtividade = 'A1' AND rtpCodLotacao = 'L1'"))
        Assert.Equal(750.0, Valor("SELECT rtpValorMonetario FROM RATEIO_PROJETO_ATIV WHERE rtpCodProjeto = 'P1' AND rtpCodAtividade = 'A1' AND rtpCodLotacao = 'L2'"))
        f.Close()
    End Sub

    ''' <summary>The GPS split of a month's rubric (type 3) and of a worked-hours rubric (type 4) of the same person.</summary>
    <Fact>
    Public Sub LotacaoPorGPSDoMesEDoContrato()
        Executa("DELETE FROM HIST_COD_GFIP", "UPDATE RUBRICA SET rubParticipaRateio = 3 WHERE rubCodigoRubrica = 10",
                "INSERT INTO RUBRICA (rubCodEmpresa, rubCodigoRubrica, rubDenominacao, rubTipo, rubParticipaRateio, rubIndImpressao, rubPrioridade) VALUES ('001', 30, 'Horas', 'P', 4, 6, 1)",
                "INSERT INTO FICHAFINANC_DETALHE VALUES (901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 30, 10, 300, 0)",
                "INSERT INTO HIST_COD_GFIP VALUES (901, '2024-03-11', '001', NULL), (901, '2024-03-21', '001', '0007')",
                "INSERT INTO SIS_OPCAO_MODULO (NroModulo, NroOpcao, Valor) VALUES (6, 8, '2') ON DUPLICATE KEY UPDATE Valor = '2'")
        CTLib.CT_RateioProjetoLotac = 1
        Dim f = GeraPorLotacao()
        ' A code without reserve keeps the header's G1; code 7 holds 11 of the month's 31 days, and
        ' 11 of the 1552 days since the contract's start.
        Assert.Equal(645.16, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'G1' AND rtlCodigoRubrica = 10"))
        Assert.Equal(354.84, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = '7' AND rtlCodigoRubrica = 10"))
        Assert.Equal(2.13, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = '7' AND rtlCodigoRubrica = 30"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ProjetoSemUnicoPreponderanteVaiAoResumo()
        Executa("UPDATE PROJETO_PESSOA SET pjpPreponderante = 1")
        IO.File.Delete(IO.Path.Combine(CR77LibLogin.HSIS.DiretorioTemp, "APJ" & Format(CR77LibLogin.HSIS.NroEstacao, "00000") & ".LOG"))
        Dim f = GeraPorLotacao()
        ' Nothing is allocated to a person with two main projects; the summary window lists the person.
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM RATEIO_PROJETO")))
        Assert.Contains("Ocorrências no Cálculo da Apropriação por Projeto", Dialogos)
        Dim sLog = IO.File.ReadAllText(IO.Path.Combine(CR77LibLogin.HSIS.DiretorioTemp, "APJ" & Format(CR77LibLogin.HSIS.NroEstacao, "00000") & ".LOG"))
        Assert.Contains("Colaborador com mais de um projeto preponderante nesta competência!(901 - Ana Teste)", sLog)
        f.Close()
    End Sub

    <Fact>
    Public Sub ProjetoImprimePorEmpresaComCotacao()
        Dim f As New f77ApropriaProjetoLotac
        f.Show(0)
        f.lstTpFolha.set_Selected(0, True)
        BuscaEMarca(f)
        f.SSTab1.Tab = 3
        f.optOpc(0).Value = True
        f.opRes(0).Value = True
        ' The amounts are converted by the indicator's quotation: 5 x 2 / 4.
        EscolheCotacao(f, 1)
        ApagaRelatorio("rrrpem")
        f.CRTBAR1.CR_ClicaBotao(9)
        Dim sRel = Relatorio("rrrpem")
        Assert.Contains("{RATEIO_PROJETO.rtpCodEmpresa} In ['001']", sRel)
        Assert.Contains("{RATEIO_PROJETO.rtpTipoFolhaSecund} = '0101' AND {RATEIO_PROJETO.rtpDtInicVigencia} = Date(2024,3,1)", sRel)
        Assert.Contains("Cotacao= 2.5", sRel)
        f.Close()
    End Sub

    ''' <summary>The pay summary by project, opened on the marked run whose allocation gives project P1 1000 of rubric 10.</summary>
    Private Function AbreResumoDoProjeto() As f77RateioProjPagResumoNvImp
        Executa("DELETE FROM RATEIO_PROJETO_ATIV", "DELETE FROM FOLHA_RESUMO",
                "INSERT INTO RATEIO_PROJETO_ATIV (rtpCodEmpresa, rtpCodProjeto, rtpCodAtividade, rtpCodPessoa, rtpTipoFolha, rtpTipoFolhaSecund, rtpDataCompet, rtpDtInicVigencia, rtpDtFimVigencia, rtpCaracFolha, rtpCodigoRubrica, rtpValorReferencia, rtpValorMonetario, rtpCodLotacao) VALUES ('001', 'P1', 'A1', 901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 10, 30, 1000, 'L1')")
        Dim f As New f77ApropriaProjetoLotac
        Responde(DialogResult.OK)
        f.Show(0)
        f.lstTpFolha.set_Selected(0, True)
        BuscaEMarca(f)
        ' The summary opens modal on the marked run, handed over in the RT_ globals.
        Aciona(f, "cmdFolhaResumo_Click")
        Assert.Equal("0101", CTLib.RT_sTpFolha)
        f.Close()
        Dim r = ZentaRia.My.MyProject.Forms.f77RateioProjPagResumoNvImp
        r.Show(0)
        ApagaRelatorio("rrfrpr")
        Return r
    End Function

    <Fact>
    Public Sub ProjetoResumoDaFolhaImprime()
        Dim r = AbreResumoDoProjeto()
        r.CRTBAR1.CR_ClicaBotao(9)
        Assert.Contains("{FOLHA_RESUMO.CodRelatorio} = 'FRTPRJ'", Relatorio("rrfrpr"))
        Assert.Equal(1000.0, Valor("SELECT SUM(Valor1) FROM FOLHA_RESUMO WHERE CodRelatorio = 'FRTPRJ' AND TipoSecao = 0 AND CodRubrica1 = 10"))
        r.Close()
    End Sub

    ''' <summary>The summary's amounts converted by the indicator's quotation chosen through f77Cotacao, 5 x 2 / 4.</summary>
    <Fact>
    Public Sub ProjetoResumoDaFolhaComCotacao()
        Dim r = AbreResumoDoProjeto()
        EscolheCotacao(r)
        r.CRTBAR1.CR_ClicaBotao(9)
        Assert.Equal(2500.0, Valor("SELECT SUM(Valor1) FROM FOLHA_RESUMO WHERE CodRelatorio = 'FRTPRJ' AND TipoSecao = 0 AND CodRubrica1 = 10"))
        r.Close()
    End Sub

    <Fact>
    Public Sub CentroCustoGeraRateioEImprime()
        Executa("DELETE FROM MAPA_CUSTO", "DELETE FROM LOTACAO", "DELETE FROM RATEIO_CCUSTO",
                "INSERT INTO LOTACAO (lotCodEmpresa, lotCodLotacao, lotDenominacao, lotHabilitado) VALUES ('001', 'L1', 'Lotação 1', 0)",
                "INSERT INTO MAPA_CUSTO VALUES ('001', 'L1', 'C1', 70), ('001', 'L1', 'C2', 30)")
        Dim f As New f77ApropriaCCusto
        Responde(DialogResult.Yes)
        f.Show(0)
        BuscaEMarca(f)
        Aciona(f, "cmdGeraRateio_Click")
        Assert.Equal(700.0, Valor("SELECT rtcValorMonetario FROM RATEIO_CCUSTO WHERE rtcCodCentroCusto = 'C1' AND rtcCodigoRubrica = 10"))
        Assert.Equal(300.0, Valor("SELECT rtcValorMonetario FROM RATEIO_CCUSTO WHERE rtcCodCentroCusto = 'C2' AND rtcCodigoRubrica = 10"))
        Assert.Equal(30.0, Valor("SELECT rtcValorMonetario FROM RATEIO_CCUSTO WHERE rtcCodCentroCusto = 'C2' AND rtcCodigoRubrica = 20"))

        f.opRes(0).Value = True
        ApagaRelatorio("rrrcem")
        f.CRTBAR1.CR_ClicaBotao(9)
        Assert.Contains("RATEIO_CCUSTO", Relatorio("rrrcem"))
        f.Close()
    End Sub

    ''' <summary>A quotation typed for a date the indicator has none of is saved, and comes back to the form.</summary>
    <Fact>
    Public Sub CotacaoNovaEGravada()
        Dim f As New f77ApropriaCCusto
        f.Show(0)
        BuscaEMarca(f)
        f.SSTab1.Tab = 1
        EscolheCotacao(f, 2)
        Atende("Cotação", Sub(d)
                              Dim c As f77Cotacao = d
                              c.txeData.Text = "15/03/2024"
                              c.txValor.Text = "6"
                              c.txMult.Text = "1"
                              c.txDiv.Text = "3"
                              c.cmdConfirma.PerformClick()
                          End Sub)
        f.cmdCotacao.PerformClick()
        Assert.Equal("15/03/2024", f.txeDataCotac.Text)
        Assert.Equal(3.0, Valor("SELECT ifaFatorDivisao FROM INDICE_FATOR WHERE ifaCodIndicEconomico = 'USD' AND ifaDtInicVigencia = '2024-03-15'"))
        f.Close()
    End Sub

End Class
