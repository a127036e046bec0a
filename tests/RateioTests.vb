Imports System.Windows.Forms
Imports ZentaRia

''' <summary>
''' Issue 10, Rateio Movimento Variável: the allocation by lotação or GPS (f77RateioLotacao), its
''' pay summary (f77RateioPagResumoNvImp), payment receipts (f77ReciboPagtoImp) and export
''' (f77ExpFichaFinancNewFlex), on the payroll of Folhas.CriaFolha.
''' </summary>
Public Class RateioTests

    Public Sub New()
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

End Class
