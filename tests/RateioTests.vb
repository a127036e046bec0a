Imports System.Windows.Forms
Imports ZentaRia

''' <summary>
''' Issue 10, Rateio Movimento Variável: the allocation by lotação or GPS (f77RateioLotacao), its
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

    ''' <summary>Opens the allocation screen on the generated March run, ticked, as the user leaves it after job 37.</summary>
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
        f.CRTBAR1.CR_ClicaBotao(9)
        Dim sRel = Relatorio("rrrtlt")
        Assert.Contains("{RATEIO_LOTAC.rtlDataCompet} = 202403 AND (({RATEIO_LOTAC.rtlTipoFolhaSecund} = '0101'", sRel)
        Assert.Contains("EstrLot= 1", sRel)
        f.Close()
    End Sub

    <Fact>
    Public Sub LotacaoFolhaResumo()
        Dim f = GeraRateio()
        Aciona(f, "cmdFolhaResumo_Click")
        Dim r = ZentaRia.My.MyProject.Forms.f77RateioPagResumoNvImp
        r.opRes(2).Checked = True
        r.CRTBAR1.CR_ClicaBotao(9)
        Assert.Contains("{FOLHA_RESUMO.CodRelatorio} = 'FOLRAT'", Relatorio("rrfrlt"))
        Assert.Equal(1000.0, Valor("SELECT Valor1 FROM FOLHA_RESUMO WHERE CodRelatorio = 'FOLRAT' AND TipoSecao = 5 AND CodRubrica1 = 10"))
        r.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub LotacaoReciboPagto()
        Executa("DELETE FROM RELDOC_DETAL WHERE rldCodIdent = 'RECPAGTO'",
                "INSERT INTO RELDOC_DETAL (rldCodIdent, rldCodDetal, rldDenominacao, rldNomeExterno) VALUES ('RECPAGTO', '01', 'Recibo', 'rrrecp01')")
        Dim f = GeraRateio()
        Aciona(f, "cmdReciboPagto_Click")
        Dim r = ZentaRia.My.MyProject.Forms.f77ReciboPagtoImp
        Responde(DialogResult.OK)
        r.cmdPLst(1).PerformClick()
        r.CRTBAR1.CR_ClicaBotao(9)
        Assert.Contains("{FICHAFINANC_HEADER.fihTipoFolhaSecund} = '0101'", Relatorio("rrrecp01"))
        r.Close()
        f.Close()
    End Sub

End Class
