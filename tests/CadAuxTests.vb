Imports CRToolBar80.crEnumTBBotoes
Imports ZentaRia

''' <summary>
''' Cadastros Auxiliares menu: the financial-integration registers, the payment calendars and the
''' payment species, typed in through their forms and checked in the database.
''' </summary>
Public Class CadAuxTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test: the session opens
    ''' only the first time, while the Yes answer and the Dialogos list are reset each time.
    ''' </summary>
    Public Sub New()
        AbreRegistros()
    End Sub

    ''' <summary>
    ''' Runs after each test and removes every row the tests create, all of which use codes starting
    ''' with T (and the sheet T1), so a test that stops midway leaves nothing behind for the next
    ''' one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Executa("DELETE FROM FIN_SERIEPAGTO WHERE Codigo LIKE 'T%'", "DELETE FROM FIN_CALEND_HEADER WHERE CodCalend LIKE 'T%'",
                "DELETE FROM FIN_ESPECIE_PAGTO WHERE CodEspecie LIKE 'T%'", "DELETE FROM FIN_ESPECIE_PAGTO_FOLHA WHERE CodEspecie LIKE 'T%'",
                "DELETE FROM TIPOFOLHA WHERE tflCodFolha = 'T1'")
    End Sub

    <Fact>
    Public Sub CabecalhoAbreODetalheDoCadastroEscolhido()
        Dim f As f77IFCACadastroHeader = Global.ZentaRia.My.MyProject.Forms.f77IFCACadastroHeader
        f.Show(0)
        ' Row 6, column 1 of the header grid must be the payment-series register; clicking that
        ' row and then cmdCaract leaves CTLib's table code and name set to it, as checked below.
        Assert.Equal("Séries de Pagamento", f.grCot.get_TextMatrix(6, 1))
        f.grCot.Row = 6
        Aciona(f, "grCot_Click")
        ' The detail form opens modally; the test's dialog answer closes it.
        f.cmdCaract.PerformClick()
        Assert.Equal("FIN_SERIEPAGTO", CTLib.CT_CodTabela)
        Assert.Equal("Séries de Pagamento", CTLib.CT_DenTabela)
        ' Dialogos holds the captions the timer closed, so "Cadastros" here is the detail form
        ' that cmdCaract opened.
        Assert.Contains("Cadastros", Dialogos)
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    <Fact>
    Public Sub DetalheIncluiAlteraEExcluiUmaEntrada()
        ' Set before Show, as the header form leaves them, so the detail form opens on the
        ' payment-series table.
        CTLib.CT_CodTabela = "FIN_SERIEPAGTO"
        CTLib.CT_DenTabela = "Séries de Pagamento"
        Dim f As f77IFCACadastroDetalhe = Global.ZentaRia.My.MyProject.Forms.f77IFCACadastroDetalhe
        f.Show(0)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodigo.Text = "T1"
        f.txDenom.Text = "Série Um"
        f.CRTBAR1.CR_ClicaBotao(cr_tb_SALVA)
        ' The new entry is saved under company '000' with Habilitado 0 while the disable box stays
        ' unchecked; the steps below show that Habilitado 1 means disabled.
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM FIN_SERIEPAGTO WHERE CodEmpresa = '000' AND Codigo = 'T1' AND Denominacao = 'Série Um' AND Habilitado = 0"))

        ' A double click calls the entry up; disabling it is saved as Habilitado 1.
        Linha(f.grCot, "T1")
        Aciona(f, "grCot_Click")
        Aciona(f, "grCot_DblClick")
        Assert.Equal("Série Um", f.txDenom.Text)
        f.chkDesabilitada.Value = 1
        f.CRTBAR1.CR_ClicaBotao(cr_tb_SALVA)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM FIN_SERIEPAGTO WHERE Codigo = 'T1' AND Habilitado = 1"))
        ' Column 3 reads "Não" for the disabled entry; Linha is called again here because the row
        ' number itself is needed.
        Assert.Equal("Não", f.grCot.get_TextMatrix(Linha(f.grCot, "T1"), 3))

        Linha(f.grCot, "T1")
        Aciona(f, "grCot_Click")
        ' The delete acts on the row made current by Linha and the click, not on the text boxes.
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM FIN_SERIEPAGTO WHERE Codigo = 'T1'"))
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    <Fact>
    Public Sub CalendarioIncluiRecusaRepetidoDesabilitaEExclui()
        Dim f As f77CalendHeader = Global.ZentaRia.My.MyProject.Forms.f77CalendHeader
        f.Show(0)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodCalend.Text = "T1"
        f.txDescricao.Text = "Mensal"
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        ' Calendars are saved under company '001' and branch 0, unlike the series register's
        ' '000'.
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM FIN_CALEND_HEADER WHERE CodEmpresa = '001' AND NroFilial = 0 AND CodCalend = 'T1' AND Descricao = 'Mensal' AND Habilitado = 0"))
        ' Column 2 reads "Sim" while Habilitado is 0.
        Assert.Equal("Sim", f.grCot.get_TextMatrix(Linha(f.grCot, "T1"), 2))

        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodCalend.Text = "T1"
        f.txDescricao.Text = "Outro"
        ' Saving a second T1 raises the "Atualização" dialog, which the timer answers Yes; the
        ' count below shows no second row was written.
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Contains("Atualização", Dialogos)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM FIN_CALEND_HEADER WHERE CodCalend = 'T1'"))

        ' Cancel leaves the refused insert so the double click can load the saved entry; the
        ' Descricao check below shows "Outro" was never stored.
        f.CRTBAR1.CR_ClicaBotao(crCancelar)
        Linha(f.grCot, "T1")
        Aciona(f, "grCot_Click")
        Aciona(f, "grCot_DblClick")
        f.chkHabilitado.Value = 1
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM FIN_CALEND_HEADER WHERE CodCalend = 'T1' AND Descricao = 'Mensal' AND Habilitado = 1"))

        Linha(f.grCot, "T1")
        Aciona(f, "grCot_Click")
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM FIN_CALEND_HEADER WHERE CodCalend = 'T1'"))
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    <Fact>
    Public Sub EspecieIncluiMostraEExclui()
        Dim f As f77CadEspeciePagto = Global.ZentaRia.My.MyProject.Forms.f77CadEspeciePagto
        f.Show(0)
        Clica(f.CRTBAR1, "INCLUI")
        f.txCodEspecie.Text = "T1"
        f.txDenominacao.Text = "Boleto"
        f.txDiasFlout.Text = "5"
        f.opSinalFlout(1).Value = True
        f.opDtPagamento(2).Value = True
        f.CRTBAR1.CR_ClicaBotao(cr_tb_SALVA)
        ' Option index 1 of opSinalFlout is saved as SinalFlout 1 and index 2 of opDtPagamento as
        ' FloutDtTitulo 2; GeracaoTitulo stays 0 because nothing on the form set it.
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM FIN_ESPECIE_PAGTO WHERE CodEmpresa = '000' AND CodEspecie = 'T1' AND Denominacao = 'Boleto' AND NroDiasFlout = 5 AND SinalFlout = 1 AND FloutDtTitulo = 2 AND GeracaoTitulo = 0"))

        Linha(f.grEspPg, "T1")
        Aciona(f, "grEspPg_Click")
        Assert.Equal("5", f.txDiasFlout.Text)
        ' Clicking the species row loads its days and its chosen date option back into the form.
        Assert.True(f.opDtPagamento(2).Value)
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM FIN_ESPECIE_PAGTO WHERE CodEspecie = 'T1'"))
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    <Fact>
    Public Sub EspecieVinculaEDesvinculaFolha()
        ' The sheet and the species are seeded directly, so only the link between them is made
        ' through the form.
        Executa("INSERT INTO TIPOFOLHA (tflCodEmpresa, tflCodFolha, tflDenominRotina) VALUES ('000', 'T1', 'Folha de Teste')",
                "INSERT INTO FIN_ESPECIE_PAGTO (CodEmpresa, CodEspecie, Denominacao) VALUES ('000', 'T1', 'Boleto')")
        Dim f As f77CadEspeciePagto = Global.ZentaRia.My.MyProject.Forms.f77CadEspeciePagto
        f.Show(0)
        Linha(f.grEspPg, "T1")
        Aciona(f, "grEspPg_Click")
        Linha(f.grFolha, "T1")
        ' The species row must be current first; each double click on the sheet row toggles the
        ' link, the first writing it and the second removing it.
        Aciona(f, "grFolha_DblClick")
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM FIN_ESPECIE_PAGTO_FOLHA WHERE CodEmpresa = '000' AND CodEspecie = 'T1' AND CodFolha = 'T1'"))
        Aciona(f, "grFolha_DblClick")
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM FIN_ESPECIE_PAGTO_FOLHA WHERE CodEspecie = 'T1'"))

        ' Opened again, the sheet stands once and linked: another company's link of it is not counted.
        Consulta("INSERT INTO FIN_ESPECIE_PAGTO_FOLHA (CodEmpresa, CodEspecie, CodFolha) VALUES (?, ?, ?), (?, ?, ?)", "000", "T1", "T1", "001", "T1", "T1")
        ' Unloading and taking the default form again gives a form that fills its grids anew, now
        ' with links of T1 under both '000' and '001'.
        VBLibrary.VB6Methods.Unload6(f)
        f = Global.ZentaRia.My.MyProject.Forms.f77CadEspeciePagto
        f.Show(0)
        Linha(f.grEspPg, "T1")
        Aciona(f, "grEspPg_Click")
        ' Row 0 is the header, so rows 1 to Rows - 1 are counted; exactly one must carry T1
        ' despite the two links.
        Assert.Equal(1, Enumerable.Range(1, f.grFolha.Rows - 1).Count(Function(i) f.grFolha.get_TextMatrix(i, 0) = "T1"))
        Linha(f.grFolha, "T1")
        f.grFolha.Col = 2
        ' A linked sheet shows picOK's picture in column 2 of its row.
        Assert.Same(f.picOK.Picture, f.grFolha.CellPicture)
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

End Class
