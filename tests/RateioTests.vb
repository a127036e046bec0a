Imports System.Windows.Forms
Imports ZentaRia

''' <summary>
''' Rateio menu: the variable-movement allocation by lotação, its print, and the export of the
''' allocation file.
''' </summary>
Public Class RateioTests

    Public Sub New()
        CriaFolha()
        ' Module option 6/8 = 1: the allocation goes to lotações (otherwise to GPS codes).
        Executa("DELETE FROM SIS_OPCAO_MODULO WHERE NroModulo = 6 AND NroOpcao = 8",
                "INSERT INTO SIS_OPCAO_MODULO (NroModulo, NroOpcao, Valor) VALUES (6, 8, '1')")
    End Sub

    <Fact>
    Public Sub LotacaoGeraRateioEImprime()
        Dim f As New f77RateioLotacao
        Responde(DialogResult.Yes)
        f.Show(0)
        BuscaEMarca(f)
        Assert.Equal("01.01", f.grCot.get_TextMatrix(1, 0))
        Aciona(f, "cmdGeraRateio_Click")
        ' With no movement, the allocated salary goes whole to the header's lotação; INSS takes no part.
        Assert.Equal(1000.0, Valor("SELECT rtlValorMonetario FROM RATEIO_LOTAC WHERE rtlCodLotacao = 'L1' AND rtlCodigoRubrica = 10"))
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM RATEIO_LOTAC WHERE rtlCodigoRubrica = 20")))

        f.opRes(0).Value = True
        Aciona(f, "cmdImprime_Click")
        Assert.Contains("RATEIO_LOTAC", Relatorio("rrrtem"))
        f.Close()
    End Sub

    <Fact>
    Public Sub LotacaoResumoDaFolhaImprime()
        Executa("INSERT INTO RATEIO_LOTAC (rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, rtlTipoFolha, rtlTipoFolhaSecund, rtlDataCompet, rtlDtInicVigencia, rtlDtFimVigencia, rtlCaracFolha, rtlCodigoRubrica, rtlValorReferencia, rtlValorMonetario) VALUES ('001', 1, 'L1', 901, '0101', '0101', 202403, '2024-03-01', '2024-03-31', 0, 10, 30, 1000)",
                "DELETE FROM FOLHA_RESUMO")
        Dim f As New f77RateioLotacao
        Responde(DialogResult.OK)
        f.Show(0)
        BuscaEMarca(f)
        ' The summary opens modal on the marked run, handed over in the RT_ globals.
        Aciona(f, "cmdFolhaResumo_Click")
        Assert.Equal("0101", CTLib.RT_sTpFolha)
        Assert.Equal(202403, CTLib.RT_lCompetencia)

        Dim r As New f77RateioPagResumoNvImp
        r.Show(0)
        r.opRes(2).Value = True
        r.CRTBAR1.CR_ClicaBotao(9)
        Assert.Contains("rrfrlt", Relatorio("rrfrlt"))
        Assert.Equal(1000.0, Val(Valor("SELECT Valor1 FROM FOLHA_RESUMO WHERE TipoSecao = 0 AND CodRubrica1 = '10'")))
        r.Close()
        f.Close()
    End Sub

End Class
