Imports System.Windows.Forms
Imports CRToolBar80.crEnumTBBotoes
Imports ZentaRia

''' <summary>
''' The register tests' session: the seed's company and user, and the main window the forms take
''' their icon and images from.
''' </summary>
Public Module Registros

    ''' <summary>
    ''' Called by each test class constructor, so it runs before every test; AbreSessao opens the
    ''' session only once, and the main window is created only on the first call.
    ''' </summary>
    Public Sub AbreRegistros()
        AbreSessao()
        ' The TypeOf test keeps one MDIZentaRia for the whole run instead of a new one per test.
        If Not TypeOf CR77LibView.FMDI Is MDIZentaRia Then CR77LibView.CR_s76SetMDI(New MDIZentaRia)
        ' Called every time so Dialogos and Textos start empty for each test and a fresh 200 ms
        ' timer answers Yes to every modal dialog, confirmations of deletes included.
        Responde(DialogResult.Yes)
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row as an Integer, meant for COUNT(*) queries; a query
    ''' matching one row gives 1.
    ''' </summary>
    Public Function Conta(ByVal pSql As String) As Integer
        Return CInt(CR77LibLogin.HSIS.BDConexao.Execute(pSql).Fields(0).Value)
    End Function

    ''' <summary>Makes current, and returns, the grid's row whose first column holds pCodigo.</summary>
    Public Function Linha(ByVal pGrade As VBLibrary.VB6MSFlexGrid, ByVal pCodigo As String) As Integer
        ' Starts at 1 because row 0 holds the column titles; the first match wins, so for "T1"
        ' found in row 3 the grid's Row becomes 3 and 3 is returned.
        For i As Integer = 1 To pGrade.Rows - 1
            If pGrade.get_TextMatrix(i, 0) = pCodigo Then pGrade.Row = i : Return i
        Next
        ' Throwing an xUnit exception fails the test with the missing code named, rather than
        ' acting on whatever row happened to be current.
        Throw New Xunit.Sdk.XunitException(pCodigo & " is not in the grid")
    End Function

    ''' <summary>Clicks the toolbar's button as the user does: only a shown, enabled button answers.</summary>
    Public Sub Clica(ByVal pBarra As CRToolBar80.CRTBAR, ByVal pChave As String)
        ' The CRTBAR must hold its ToolStrip as its first control, and pChave must match an item's
        ' Name; otherwise Items gives Nothing and the call fails.
        CType(pBarra.Controls(0), ToolStrip).Items(pChave).PerformClick()
    End Sub

End Module

''' <summary>
''' Cadastros menu: charts of accounts, accounting histories and history complements, typed in
''' through their forms' toolbars and checked in the database.
''' </summary>
Public Class CadastrosTests
    Implements IDisposable

    ''' <summary>
    ''' As in the other register tests, each test starts with the session open and every dialog
    ''' answered Yes.
    ''' </summary>
    Public Sub New()
        AbreRegistros()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes every row the tests make: chart codes starting with T, groups 901 and 902 with
        ' their groupings and rubrics, and histories and complements above 900.
        Executa("DELETE FROM TIPO_PLANO WHERE tplCodPlanoContas LIKE 'T%'", "DELETE FROM CONTA_ESTRUTURA WHERE cstCodPlanoContas LIKE 'T%'",
                "DELETE FROM CONTA_CONTABIL WHERE ccoCodPlanoContas LIKE 'T%'", "DELETE FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodPlanoContas LIKE 'T%'",
                "DELETE FROM GRUPO WHERE grpCodGrupo IN (901, 902)", "DELETE FROM GRUPAMENTO WHERE gsgCodGrupo IN (901, 902)",
                "DELETE FROM GRUPAMENTO_RUBRICA WHERE grrCodGrupo IN (901, 902)", "DELETE FROM HISTORICO_CONTABIL WHERE hisCodHistorico > 900",
                "DELETE FROM COMPL_HISTORICO WHERE cplCodComplHistorico > 900")
    End Sub

    <Fact>
    Public Sub PlanoDeContasIncluiAlteraEExclui()
        Dim f As f77TipoPlanoContaNew = Global.ZentaRia.My.MyProject.Forms.f77TipoPlanoContaNew
        f.Show(0)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodTpPlano.Text = "T1"
        f.txDenominacao.Text = "Plano de Teste"
        ' Option index 1 is saved as tplPlanoPermanente 1 and shown as "Trabalho" in column 2 of
        ' the grid.
        f.opPlanoPermanente(1).Value = True
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM TIPO_PLANO WHERE tplCodEmpresa = '001' AND tplCodPlanoContas = 'T1' AND tplPlanoPermanente = 1"))
        Assert.Equal("Trabalho", f.grCot.get_TextMatrix(Linha(f.grCot, "T1"), 2))

        ' Edit loads the record named in the code box, so the code is typed before TB_EDITAR.
        f.txCodTpPlano.Text = "T1"
        f.CRTBAR1.CR_ClicaBotao(TB_EDITAR)
        Assert.Equal("Plano de Teste", f.txDenominacao.Text)
        f.txDenominacao.Text = "Plano Alterado"
        ' A checked chkHabilitado is stored as tplHabilitado 1.
        f.chkHabilitado.Value = 1
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM TIPO_PLANO WHERE tplCodPlanoContas = 'T1' AND tplDenominacao = 'Plano Alterado' AND tplHabilitado = 1"))

        ' Deleting the chart deletes its structure accounts too.
        Executa("INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra) VALUES ('001', 'T1', '10')")
        ' The delete also goes by the code box, so the code is typed again first.
        f.txCodTpPlano.Text = "T1"
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM TIPO_PLANO WHERE tplCodPlanoContas = 'T1'"))
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM CONTA_ESTRUTURA WHERE cstCodPlanoContas = 'T1'"))
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    <Fact>
    Public Sub PlanoDuplicadoComEstruturaContasEGrupamentos()
        ' Origin chart T2 gets one structure account '10', one accounting account '101' under it,
        ' and one grouping of group 901, subgroup 1, pointing at it, so each copy step has one row
        ' to carry over.
        Executa("INSERT INTO TIPO_PLANO (tplCodEmpresa, tplCodPlanoContas, tplDenominacao, tplPlanoPermanente, tplHabilitado) VALUES ('001', 'T2', 'Origem', 0, 0)",
                "INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra, cstDenominacao, cstNatureza, cstCaractOrganiz) VALUES ('001', 'T2', '10', 'Salários', '1', 3)",
                "INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe) VALUES ('001', 'T2', '10', '101')",
                "INSERT INTO GRUPAMENTO (gsgCodEmpresa, gsgCodGrupo, gsgCodSubGrupo, gsgDenomGrupamento) VALUES ('001', 901, 1, 'Proventos')",
                "INSERT INTO GRUPAMENTO_CONTABILIZACAO (gcoCodEmpresa, gcoCodGrupo, gcoCodSubGrupo, gcoCodPlanoContas, gcoCodContaEstrutMestra, gcoPercentual) VALUES ('001', 901, 1, 'T2', '10', 100)")
        Dim f As f77TipoPlanoContaNew = Global.ZentaRia.My.MyProject.Forms.f77TipoPlanoContaNew
        f.Show(0)
        ' Tab 1 holds the duplication fields.
        f.SSTab1.Tab = 1
        f.txCodPlanoOrigem.Text = "T2"
        f.txCodGrupoOrigem.Text = "901"
        f.txCodPlanoDestino.Text = "T3"
        f.txDenomPlanoDestino.Text = "Cópia"
        ' Without a destination group the copy keeps the origin group (the question is answered Yes).
        f.cmdDuplicacao.PerformClick()
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM TIPO_PLANO WHERE tplCodPlanoContas = 'T3' AND tplDenominacao = 'Cópia'"))
        ' The copy keeps the origin's master code and its cstCaractOrganiz of 3.
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM CONTA_ESTRUTURA WHERE cstCodPlanoContas = 'T3' AND cstCodContaEstrutMestra = '10' AND cstCaractOrganiz = 3"))
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T3' AND ccoCodContaEstrutDetalhe = '101'"))
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodPlanoContas = 'T3' AND gcoCodGrupo = 901"))
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    ''' <summary>With a destination group, the rubric group, its groupings and their rubrics stand again under the new group.</summary>
    <Fact>
    Public Sub PlanoDuplicadoComNovoGrupoDeRubricas()
        ' Rows are seeded under the company codes CR77Lib gives for rubrics and for charts, which
        ' need not be the '001' used in the other tests.
        Dim e As String = CR77Lib.P_EmpRubrica
        Consulta("INSERT INTO TIPO_PLANO (tplCodEmpresa, tplCodPlanoContas, tplDenominacao, tplHabilitado, tplPlanoPermanente) VALUES (?, 'T8', 'Origem', 0, 0)", CR77Lib.P_EmpPlnContbl)
        Consulta("INSERT INTO GRUPO (grpCodEmpresa, grpCodGrupo, grpDenominacao) VALUES (?, 901, 'Grupo Origem')", e)
        Consulta("INSERT INTO GRUPAMENTO (gsgCodEmpresa, gsgCodGrupo, gsgCodSubGrupo, gsgCodGrupamento, gsgDenomGrupamento) VALUES (?, 901, 1, 'A', 'Sub A'), (?, 901, 2, 'B', 'Sub B')", e, e)
        ' Subgroup 1 has a multiply factor of 1.5 and subgroup 2 has 1, so once both are copied
        ' under group 902 their sum is 2.5.
        Consulta("INSERT INTO GRUPAMENTO_RUBRICA (grrCodEmpresa, grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica, grrReferValor, grrFatorMultipl, grrFatorDivisao) VALUES (?, 901, 1, 100, 1, 1.5, 2), (?, 901, 2, 200, 0, 1, 1)", e, e)
        Dim f As f77TipoPlanoContaNew = Global.ZentaRia.My.MyProject.Forms.f77TipoPlanoContaNew
        f.Show(0)
        f.SSTab1.Tab = 1
        f.txCodPlanoOrigem.Text = "T8" : f.txCodPlanoDestino.Text = "T9" : f.txDenomPlanoDestino.Text = "Destino"
        f.txCodGrupoOrigem.Text = "901" : f.txCodGrupoDestino.Text = "902" : f.txDenomGrupoDestino.Text = "Grupo Destino"
        f.cmdDuplicacao.PerformClick()
        ' With a destination group given, exactly one dialog is raised: the confirmation.
        Assert.Equal({"Confirmação Operação"}, Dialogos)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM GRUPO WHERE grpCodGrupo = 902 AND grpDenominacao = 'Grupo Destino'"))
        ' Both groupings, 'Sub A' and 'Sub B', must be copied under group 902.
        Assert.Equal(2, Conta("SELECT COUNT(*) FROM GRUPAMENTO WHERE gsgCodGrupo = 902 AND gsgDenomGrupamento LIKE 'Sub %'"))
        Assert.Equal(2.5, CDbl(Valor("SELECT SUM(grrFatorMultipl) FROM GRUPAMENTO_RUBRICA WHERE grrCodGrupo = 902")))
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    <Fact>
    Public Sub HistoricoIncluiImprimeEExcluiSoSemUso()
        Dim f As f77HistoricoContabil = Global.ZentaRia.My.MyProject.Forms.f77HistoricoContabil
        f.Show(0)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodHistorico.Text = "901"
        f.txDenominacao.Text = "Folha do mês"
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodHistorico.Text = "903"
        f.txDenominacao.Text = "Férias"
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        ' Only 901 is checked in the database; 903 is checked through the grid after reopening.
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM HISTORICO_CONTABIL WHERE hisCodEmpresa = '001' AND hisCodHistorico = 901 AND hisDenominacao = 'Folha do mês'"))

        ' Opened again, the list holds both in code order; a click on a row loads it into the boxes.
        VBLibrary.VB6Methods.Unload6(f)
        ' The reopened form lists the saved histories; with nothing else above 900, 903 sits on
        ' the row right after 901.
        f = Global.ZentaRia.My.MyProject.Forms.f77HistoricoContabil
        f.Show(0)
        Dim i As Integer = Linha(f.grCot, "901")
        Assert.Equal({"Folha do mês", "903", "Férias"}, {f.grCot.get_TextMatrix(i, 1), f.grCot.get_TextMatrix(i + 1, 0), f.grCot.get_TextMatrix(i + 1, 1)})
        Linha(f.grCot, "903")
        ' After this click the boxes hold 903, so the delete below has to type 901 again.
        Aciona(f, "grCot_Click")
        Assert.Equal({"903", "Férias"}, {f.txCodHistorico.Text, f.txDenominacao.Text})

        ' Clearing rrhsct first means the check below cannot pass on output left by an earlier
        ' run.
        ApagaRelatorio("rrhsct")
        Clica(f.CRTBAR1, "IMPRIME")
        Assert.Contains("rrhsct", Relatorio("rrhsct"))

        ' An account that uses the history keeps it from being deleted.
        Executa("INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodHistorico) VALUES ('001', 'T9', '1', 901)")
        f.txCodHistorico.Text = "901"
        ' The first delete is refused because the account in chart T9 refers to history 901, so
        ' the count stays 1.
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM HISTORICO_CONTABIL WHERE hisCodHistorico = 901"))
        Executa("DELETE FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T9'")
        ' With the referring account gone, the same code still in the box is deleted.
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM HISTORICO_CONTABIL WHERE hisCodHistorico = 901"))
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    <Fact>
    Public Sub ComplementoIncluiImprimeEExcluiSoSemUso()
        ' Follows the history test's steps for complements, with codes 902 and 903 and the report
        ' rrcphs.
        Dim f As f77HistoricoContabilComplemento = Global.ZentaRia.My.MyProject.Forms.f77HistoricoContabilComplemento
        f.Show(0)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodCplHistorico.Text = "902"
        f.txDenominacao.Text = "Ref. rateio"
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodCplHistorico.Text = "903"
        f.txDenominacao.Text = "Ref. provisão"
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM COMPL_HISTORICO WHERE cplCodEmpresa = '001' AND cplCodComplHistorico = 902 AND cplComplemento = 'Ref. rateio'"))

        VBLibrary.VB6Methods.Unload6(f)
        f = Global.ZentaRia.My.MyProject.Forms.f77HistoricoContabilComplemento
        f.Show(0)
        ' 902 and 903 are adjacent because Dispose clears every complement above 900 after each
        ' test.
        Dim i As Integer = Linha(f.grCot, "902")
        Assert.Equal({"Ref. rateio", "903", "Ref. provisão"}, {f.grCot.get_TextMatrix(i, 1), f.grCot.get_TextMatrix(i + 1, 0), f.grCot.get_TextMatrix(i + 1, 1)})
        Linha(f.grCot, "903")
        Aciona(f, "grCot_Click")
        Assert.Equal({"903", "Ref. provisão"}, {f.txCodCplHistorico.Text, f.txDenominacao.Text})

        ApagaRelatorio("rrcphs")
        Clica(f.CRTBAR1, "IMPRIME")
        Assert.Contains("rrcphs", Relatorio("rrcphs"))

        ' An account in chart T9 that refers to complement 902 blocks its deletion until that
        ' account is removed.
        Executa("INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodComplHistorico) VALUES ('001', 'T9', '1', 902)")
        f.txCodCplHistorico.Text = "902"
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM COMPL_HISTORICO WHERE cplCodComplHistorico = 902"))
        Executa("DELETE FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T9'")
        ' The box still holds 902, so this second delete succeeds.
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM COMPL_HISTORICO WHERE cplCodComplHistorico = 902"))
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

End Class
