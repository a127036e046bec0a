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

End Class
