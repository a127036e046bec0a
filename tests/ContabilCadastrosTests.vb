Imports CRToolBar80.crEnumTBBotoes
Imports ZentaRia

''' <summary>
''' Contabilização menu's registers: the account structure with its detail accounts and its report,
''' and the rubrics' accounting with its report, typed in through their forms.
''' </summary>
Public Class ContabilCadastrosTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with the registers open and
    ''' with chart of accounts T5 inserted for company 001. All the rows the tests create hang off
    ''' that plan code.
    ''' </summary>
    Public Sub New()
        AbreRegistros()
        Executa("INSERT INTO TIPO_PLANO (tplCodEmpresa, tplCodPlanoContas, tplDenominacao, tplPlanoPermanente, tplHabilitado) VALUES ('001', 'T5', 'Plano Contábil', 0, 0)")
    End Sub

    ''' <summary>
    ''' Deletes every row a test may have created: plan T5 with its structure, detail accounts and
    ''' rubric accounting, group and sub-group 901, history 903, salary type T9 and cost centre CC9.
    ''' This runs even when a test fails midway, so the next test's counts start from zero.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Executa("DELETE FROM TIPO_PLANO WHERE tplCodPlanoContas = 'T5'", "DELETE FROM CONTA_ESTRUTURA WHERE cstCodPlanoContas = 'T5'",
                "DELETE FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T5'", "DELETE FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodPlanoContas = 'T5'",
                "DELETE FROM GRUPAMENTO WHERE gsgCodGrupo = 901", "DELETE FROM GRUPO WHERE grpCodGrupo = 901",
                "DELETE FROM HISTORICO_CONTABIL WHERE hisCodHistorico = 903", "DELETE FROM TIPOSAL WHERE cadCodDetAssunto = 'T9'",
                "DELETE FROM CENTRO_CUSTO WHERE ccuCodCentroCusto = 'CC9'")
    End Sub

    ''' <summary>Chooses the chart of accounts as its pick list answers.</summary>
    Private Sub EscolhePlano(ByVal f As f77EstruturaConta)
        ' Fakes the pick list's answer: both return values are set first, then PL1_Change is
        ' raised for list index 0, which is the plan list on the structure form.
        f.PL1.Retorno1 = "T5"
        f.PL1.Retorno2 = "Plano Contábil"
        Aciona(f, "PL1_Change", CShort(0), True)
    End Sub

    <Fact>
    Public Sub EstruturaIncluiRecusaAbrangenciaEmUsoImprimeEExclui()
        ' Uses the form's default instance; Show(0) opens it modeless so the test keeps control
        ' and can type into it.
        Dim f As f77EstruturaConta = Global.ZentaRia.My.MyProject.Forms.f77EstruturaConta
        f.Show(0)
        EscolhePlano(f)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodContaEstrutMestra.Text = "20"
        f.txDenominacao.Text = "Encargos"
        f.opNatureza(1).Value = True
        f.cbCaractOrganiz.ListIndex = 3
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        ' Traced through the assertion: Natureza option 1 is stored as '2', and list index 3 of
        ' the characteristic is stored as 4.
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = '001' AND cstCodPlanoContas = 'T5' AND cstCodContaEstrutMestra = '20' AND cstNatureza = '2' AND cstCaractOrganiz = 4"))
        ' Saving refreshes the tree. It now holds two nodes, one of them keyed P20, which the node
        ' clicks below look up.
        Assert.Equal(2, f.LWConta.Nodes.Count)

        ' With a detail account under it, the master account keeps its scope.
        Executa("INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe) VALUES ('001', 'T5', '20', '201')")
        Aciona(f, "LWConta_NodeClick", f.LWConta.Nodes("P20"))
        ' The form must undo this choice because a detail account now exists. The assertion checks
        ' that the index stays at 3, the saved value.
        f.cbCaractOrganiz.ListIndex = 4
        Assert.Equal(3, f.cbCaractOrganiz.ListIndex)

        ' The edit saves with characteristic 4 still in place, which shows the refused choice did
        ' not reach the record.
        f.CRTBAR1.CR_ClicaBotao(TB_EDITAR)
        f.txDenominacao.Text = "Encargos Sociais"
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM CONTA_ESTRUTURA WHERE cstCodPlanoContas = 'T5' AND cstDenominacao = 'Encargos Sociais' AND cstCaractOrganiz = 4"))

        ' The structure report of the current chart reaches the report manager.
        ApagaRelatorio("rrctes", "rrctrs")
        ' ApagaRelatorio above clears earlier output, so Relatorio reads only the job this click
        ' produces; the print form opened here is then fetched through its default instance.
        Clica(f.CRTBAR1, "IMPRIME")
        Dim r As f77EstruturaContaImprime = Global.ZentaRia.My.MyProject.Forms.f77EstruturaContaImprime
        r.optOpc(1).Value = True
        Clica(r.CRTBAR1, "IMPRIME")
        ' Relatorio returns the job text, and the assertions look for the selection formula built
        ' from the current plan.
        Dim sJob As String = Relatorio("rrctes")
        Assert.Contains("{CONTA_ESTRUTURA.cstCodPlanoContas} = 'T5'", sJob)
        ' The exported accounts print with the pattern of their mask (18).
        Assert.Contains("Formula4=maskImpCtaExp= 'XXXXXXXXXXXXXXXXX'", sJob)
        ' The summary report keeps the accounts without a cost centre.
        r.opRel(1).Value = True
        ' opRel(1) switches to the summary report, which writes its job under rrctrs instead of
        ' rrctes.
        Clica(r.CRTBAR1, "IMPRIME")
        Assert.Contains("{CONTA_ESTRUTURA.cstCodPlanoContas} = 'T5' AND {CONTA_CONTABIL.ccoCaracOrgEmpresa} IN ['000', '001'] AND (IsNull({CENTRO_CUSTO.CCUCODEMPRESA})", Relatorio("rrctrs"))
        VBLibrary.VB6Methods.Unload6(r)

        ' The detail account is removed first, because the next test shows that a master account
        ' still in use is not deleted.
        Executa("DELETE FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T5'")
        Aciona(f, "LWConta_NodeClick", f.LWConta.Nodes("P20"))
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM CONTA_ESTRUTURA WHERE cstCodPlanoContas = 'T5'"))
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    ''' <summary>A master account that a detail account uses is not deleted.</summary>
    <Fact>
    Public Sub EstruturaEmUsoNaoEExcluida()
        ' The rows are inserted directly so that the deletion is attempted at once on an account
        ' in use.
        Executa("INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra, cstDenominacao, cstNatureza, cstCaractOrganiz) VALUES ('001', 'T5', '20', 'Encargos', '1', 4)",
                "INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe) VALUES ('001', 'T5', '20', '201')")
        Dim f As f77EstruturaConta = Global.ZentaRia.My.MyProject.Forms.f77EstruturaConta
        f.Show(0)
        EscolhePlano(f)
        Aciona(f, "LWConta_NodeClick", f.LWConta.Nodes("P20"))
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM CONTA_ESTRUTURA WHERE cstCodPlanoContas = 'T5'"))
        ' The refused deletion leaves exactly one entry, "Crítica", in Dialogos, and the count
        ' above shows the row survived.
        Assert.Equal({"Crítica"}, Dialogos.ToArray())
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    ''' <summary>
    ''' The detail accounts of master account 20 (characteristic pCaract, by salary type when pTipoSalar
    ''' is 1; history 903), as the structure form hands them on: its button opens them modally (the test's dialog answer closes them), then they are
    ''' shown for the test to type in.
    ''' </summary>
    Private Function fAbreContas(Optional ByVal pCaract As Short = 4, Optional ByVal pTipoSalar As Short = 0) As f77ContaContabil
        ' pCaract and pTipoSalar are joined into the SQL as bare numbers. History 903 is inserted
        ' because a detail account without a history is not saved.
        Executa("INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra, cstDenominacao, cstNatureza, cstCaractOrganiz, cstIdCaracFuncTipoSalar) VALUES ('001', 'T5', '20', 'Encargos', '1', " & pCaract & ", " & pTipoSalar & ")",
                "INSERT INTO HISTORICO_CONTABIL (hisCodEmpresa, hisCodHistorico, hisDenominacao) VALUES ('001', 903, 'Provisão')")
        Dim f As f77EstruturaConta = Global.ZentaRia.My.MyProject.Forms.f77EstruturaConta
        f.Show(0)
        EscolhePlano(f)
        Aciona(f, "LWConta_NodeClick", f.LWConta.Nodes("P20"))
        ' The button opens the detail form modally, and the queued dialog answer closes it. After
        ' that, CTLib's shared values show which master account and characteristic the structure
        ' form passed on.
        f.cmdCtaDet.PerformClick()
        Assert.Contains("Contas Contábeis", Dialogos)
        Assert.Equal("20", CTLib.F_ctbCodContaEstrutMestra)
        Assert.Equal(pCaract, CTLib.F_ctbCaractOrganiz)
        VBLibrary.VB6Methods.Unload6(f)

        ' The detail form's default instance is then given the same master account and name by
        ' hand and shown modeless so the test can type into it.
        Dim c As f77ContaContabil = Global.ZentaRia.My.MyProject.Forms.f77ContaContabil
        c.CodContaEstrutMestra = "20"
        c.Denominacao = "Encargos"
        c.Show(0)
        Return c
    End Function

    ''' <summary>Types detail account pDetalhe in, exported as pExportado, with history pHistorico.</summary>
    Private Sub IncluiConta(ByVal c As f77ContaContabil, ByVal pDetalhe As String, ByVal pExportado As String, ByVal pHistorico As String)
        ' The outcome is not checked here; each caller counts the rows in CONTA_CONTABIL
        ' afterwards.
        c.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        c.txeCodContaEstrutDetalhe.Text = pDetalhe
        c.txeCodContabilExportado.Text = pExportado
        c.txCodHistorico.Text = pHistorico
        c.CRTBAR1.CR_ClicaBotao(TB_SALVA)
    End Sub

    <Fact>
    Public Sub ContaContabilAbertaDaEstruturaIncluiEExclui()
        ' The defaults give characteristic 4 with no salary-type split.
        Dim c = fAbreContas()
        IncluiConta(c, "201", "3.1.01", "903")
        ' ccoCaracOrgEmpresa is stored as '001' even though no company field was typed.
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM CONTA_CONTABIL WHERE ccoCodEmpresa = '001' AND ccoCodPlanoContas = 'T5' AND ccoCodContaEstrutMestra = '20' AND ccoCodContaEstrutDetalhe = '201' AND ccoCodHistorico = 903 AND ccoCaracOrgEmpresa = '001'"))

        ' Excluir acts on the detail code typed in include mode, so typing 201 again and deleting
        ' removes the saved row.
        c.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        c.txeCodContaEstrutDetalhe.Text = "201"
        c.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T5'"))
        VBLibrary.VB6Methods.Unload6(c)
    End Sub

    <Fact>
    Public Sub ContaContabilMostradaDaArvoreEditaSuaContaExportada()
        Dim c = fAbreContas()
        ' The exported code is given without dots here, and the form shows it back as typed.
        IncluiConta(c, "201", "3101", "903")
        ' The tree lists it; a click shows it with its masked codes.
        Aciona(c, "LWConta_NodeClick", c.LWConta.Nodes("P201"))
        ' Trim is needed because the masked box may pad the text.
        Assert.Equal("3101", Trim(c.txeCodContabilExportado.Text))
        Assert.Equal("Provisão", c.lblHist.Caption)
        ' Saving after a tree click updates the existing row: the count stays 1 with the new
        ' exported code.
        c.txeCodContabilExportado.Text = "3199"
        c.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T5' AND ccoCodContaEstrutDetalhe = '201' AND ccoCodContabilExportado = '3199'"))
        VBLibrary.VB6Methods.Unload6(c)
    End Sub

    <Fact>
    Public Sub ContaContabilSemHistoricoOuRepetidaNaoEGravada()
        Dim c = fAbreContas()
        ' OK is queued for the critique messages the next saves raise.
        Responde(Windows.Forms.DialogResult.OK)
        ' An empty history is refused, so nothing is written.
        IncluiConta(c, "201", "3101", "")
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T5'"))
        IncluiConta(c, "201", "3101", "903")
        ' The same detail account a second time: Salva answers 15.
        IncluiConta(c, "201", "3102", "903")
        ' The second include with detail 201 is refused, so only the first row remains.
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T5'"))
        ' The dialogs arrive in order: the critique for the missing history, then "Atualização"
        ' for the repeated detail account.
        Assert.Equal({"Crítica", "Atualização"}, Dialogos.ToArray())
        VBLibrary.VB6Methods.Unload6(c)
    End Sub

    <Fact>
    Public Sub ContaContabilPorFilialECentroDeCustoGuardaSuasCaracteristicas()
        ' Mensalista becomes the first entry of the salary-type pick list, and Dispose removes it.
        Executa("INSERT INTO TIPOSAL VALUES ('T9', 'Mensalista')")
        ' The cost centre is inserted under the company held in CR77Lib.P_EmpCCusto, so it belongs
        ' to the company the form checks codes against.
        Consulta("INSERT INTO CENTRO_CUSTO (ccuCodEmpresa, ccuCodCentroCusto, ccuDenominacao) VALUES (?, 'CC9', 'Centro Nove')", CR77Lib.P_EmpCCusto)
        ' Characteristic 7 with the salary-type flag set to 1 brings the branch, cost centre and
        ' salary-type fields into play.
        Dim c = fAbreContas(7, 1)
        Responde(Windows.Forms.DialogResult.OK)
        c.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        c.txeCodContaEstrutDetalhe.Text = "201"
        c.txeCodContabilExportado.Text = "3101"
        c.txCodHistorico.Text = "903"
        ' The branch and the salary type come from their pick lists (the first entry is taken).
        c.cmdPLst(0).PerformClick()
        Assert.Equal("1", c.txCaracOrgFilial.Text)
        c.cmdPLst(1).PerformClick()
        Assert.Equal("Mensalista", c.txCaracFuncTipoSalar.Text)
        ' An unknown cost centre is refused.
        c.txCaracOrgCentroCusto.Text = "CCX"
        ' No real focus change happens in the test, so the handler that checks the cost centre is
        ' raised by hand; without it, the typed code would not be checked before saving.
        Aciona(c, "txCaracOrgCentroCusto_LostFocus")
        c.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T5'"))
        c.txCaracOrgCentroCusto.Text = "CC9"
        Aciona(c, "txCaracOrgCentroCusto_LostFocus")
        c.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        ' The row stores the salary type as its code T9, not the Mensalista text shown, and
        ' ccoCaracFuncCodReceb holds 'X' although no field set it.
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'T5' AND ccoCaracOrgEmpresa = '001' AND ccoCaracOrgFilial = 1 AND ccoCaracOrgCentroCusto = 'CC9' AND ccoCaracFuncTipoSalar = 'T9' AND ccoCaracFuncCodReceb = 'X'"))
        ' Contains is used because the refused save is only one of the dialogs shown.
        Assert.Contains("Crítica", Dialogos)
        VBLibrary.VB6Methods.Unload6(c)
    End Sub

    <Fact>
    Public Sub ContabilizacaoDaRubricaIncluiImprimeEExclui()
        ' The setup gives master account 20 on plan T5, group 901 and its sub-group 1.
        Executa("INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra, cstDenominacao, cstNatureza, cstCaractOrganiz) VALUES ('001', 'T5', '20', 'Encargos', '1', 4)",
                "INSERT INTO GRUPO (grpCodEmpresa, grpCodGrupo, grpDenominacao) VALUES ('001', 901, 'Contábil')",
                "INSERT INTO GRUPAMENTO (gsgCodEmpresa, gsgCodGrupo, gsgCodSubGrupo, gsgDenomGrupamento) VALUES ('001', 901, 1, 'Proventos')")
        Dim f As f77GrupoContabil = Global.ZentaRia.My.MyProject.Forms.f77GrupoContabil
        f.Show(0)
        ' The same PL1 control serves both lists: Change with index 0 takes the plan, and with
        ' index 1 takes the group.
        f.PL1.Retorno1 = "T5"
        f.PL1.Retorno2 = "Plano Contábil"
        Aciona(f, "PL1_Change", CShort(0), True)
        f.PL1.Retorno1 = "901"
        f.PL1.Retorno2 = "Contábil"
        Aciona(f, "PL1_Change", CShort(1), True)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txSubGrupo.Text = "1"
        ' Each LostFocus is raised by hand so the form looks up the sub-group and the master
        ' account as a user's tab-out would.
        Aciona(f, "txSubGrupo_LostFocus")
        f.txContaMestra.Text = "20"
        Aciona(f, "txContaMestra_LostFocus")
        ' An empty percentage is stored as 100, as the count below checks.
        f.txPercentual.Text = ""
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodEmpresa = '001' AND gcoCodGrupo = 901 AND gcoCodSubGrupo = 1 AND gcoCodPlanoContas = 'T5' AND gcoCodContaEstrutMestra = '20' AND gcoPercentual = 100"))
        ' Linha finds the grid row whose key is "1"; column 3 shows the master account's name.
        Assert.Equal("Encargos", f.grCot.get_TextMatrix(Linha(f.grCot, "1"), 3))

        ApagaRelatorio("rrgrct")
        Clica(f.CRTBAR1, "IMPRIME")
        Dim r As f77GrupoContabilImprime = Global.ZentaRia.My.MyProject.Forms.f77GrupoContabilImprime
        r.optOpc(1).Value = True
        Clica(r.CRTBAR1, "IMPRIME")
        Assert.Contains("{GRUPAMENTO_CONTABILIZACAO.gcoCodGrupo} = 901", Relatorio("rrgrct"))
        VBLibrary.VB6Methods.Unload6(r)

        ' A sub-group whose shares do not total 100 keeps the form open.
        Executa("UPDATE GRUPAMENTO_CONTABILIZACAO SET gcoPercentual = 60 WHERE gcoCodPlanoContas = 'T5'")
        ' OK answers the critique raised when the form is closed.
        Responde(Windows.Forms.DialogResult.OK)
        ' The sub-group's shares now total 60, so the unload is refused and the form is not
        ' disposed.
        VBLibrary.VB6Methods.Unload6(f)
        Assert.False(f.IsDisposed)
        Assert.Contains("Crítica", Dialogos)

        ' Linha also selects the row, and the click then loads it for the deletion.
        Linha(f.grCot, "1")
        Aciona(f, "grCot_Click")
        ' Yes confirms the deletion.
        Responde(Windows.Forms.DialogResult.Yes)
        f.CRTBAR1.CR_ClicaBotao(tpBotExcluir)
        Assert.Equal(0, Conta("SELECT COUNT(*) FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodPlanoContas = 'T5'"))
        ' With no rows left, nothing blocks the close.
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    ''' <summary>Histories typed one after another with Enter: a saved one clears the boxes for the next, one not saved stays as typed.</summary>
    <Fact>
    Public Sub HistoricoDigitadoComEnterSoLimpaOQueGravou()
        Dim f As f77HistoricoContabil = Global.ZentaRia.My.MyProject.Forms.f77HistoricoContabil
        f.Show(0)
        f.CRTBAR1.CR_ClicaBotao(TB_INCLUI)
        f.txCodHistorico.Text = "903"
        f.txDenominacao.Text = "Provisão"
        Aciona(f, "txDenominacao_KeyPress", CShort(Windows.Forms.Keys.Return))
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM HISTORICO_CONTABIL WHERE hisCodEmpresa = '001' AND hisCodHistorico = 903 AND hisDenominacao = 'Provisão'"))
        Assert.Equal({"", ""}, {f.txCodHistorico.Text, f.txDenominacao.Text})
        ' The same code again is not saved (Salva answers 15).
        f.txCodHistorico.Text = "903"
        f.txDenominacao.Text = "Provisão de férias"
        Aciona(f, "txDenominacao_KeyPress", CShort(Windows.Forms.Keys.Return))
        Assert.Equal({"903", "Provisão de férias"}, {f.txCodHistorico.Text, f.txDenominacao.Text})
        VBLibrary.VB6Methods.Unload6(f)
    End Sub

    ''' <summary>Two subgroups on one master account: a double-click on the second's row loads and saves that row.</summary>
    <Fact>
    Public Sub ContabilizacaoDaRubricaEditadaPeloDuploClique()
        ' Sub-group 2 has a single row at 60, so on its own it does not reach 100.
        Executa("INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra, cstDenominacao, cstNatureza, cstCaractOrganiz) VALUES ('001', 'T5', '20', 'Encargos', '1', 4)",
                "INSERT INTO GRUPO (grpCodEmpresa, grpCodGrupo, grpDenominacao) VALUES ('001', 901, 'Contábil')",
                "INSERT INTO GRUPAMENTO (gsgCodEmpresa, gsgCodGrupo, gsgCodSubGrupo, gsgDenomGrupamento) VALUES ('001', 901, 1, 'Proventos'), ('001', 901, 2, 'Horas extras')",
                "INSERT INTO GRUPAMENTO_CONTABILIZACAO (gcoCodEmpresa, gcoCodGrupo, gcoCodSubGrupo, gcoCodPlanoContas, gcoCodContaEstrutMestra, gcoPercentual, gcoReserva) VALUES ('001', 901, 1, 'T5', '20', 100, ''), ('001', 901, 2, 'T5', '20', 60, '')")
        Dim f As f77GrupoContabil = Global.ZentaRia.My.MyProject.Forms.f77GrupoContabil
        ' A user who may not change the entries (CTBRUBR 10111) stays on the list.
        Dim sPriv As String = CTLib.PE_Priv.ContabRubr
        CR77LibLogin.HSIS.UsrNivel = 1
        CTLib.PE_Priv.ContabRubr = "10111"
        Try
            f.Show(0)
            f.PL1.Retorno1 = "T5"
            ' Only Retorno1 is set here; the lookups run from that code alone.
            Aciona(f, "PL1_Change", CShort(0), True)
            f.PL1.Retorno1 = "901"
            Aciona(f, "PL1_Change", CShort(1), True)
            ' Linha selects sub-group 2's row, and the double-click then tries to open it.
            Linha(f.grCot, "2")
            Aciona(f, "grCot_DblClick")
        Finally
            CR77LibLogin.HSIS.UsrNivel = 0
            CTLib.PE_Priv.ContabRubr = sPriv
        End Try
        ' The double-click was refused: the form stays on tab 0, and a "Privilégio" dialog was
        ' shown.
        Assert.Equal(0, f.SSTab1.Tab)
        Assert.Contains("Privilégio", Dialogos)
        ' With the defaults back, the same double-click opens tab 1 loaded from row 2.
        Aciona(f, "grCot_DblClick")
        Assert.Equal(1, f.SSTab1.Tab)
        Assert.Equal("Encargos", f.txDenomContaMestra.Text)
        Assert.Equal("Horas extras", f.txDenomSubGrupo.Text)
        ' The result-centre box is stored in gcoReserva, and the percentage keeps its 60.
        f.txCentroResultado.Text = "CR9"
        f.CRTBAR1.CR_ClicaBotao(TB_SALVA)
        Assert.Equal(1, Conta("SELECT COUNT(*) FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodPlanoContas = 'T5' AND gcoCodSubGrupo = 2 AND gcoReserva = 'CR9' AND gcoPercentual = 60"))
        ' The grid row is refreshed in place: column 5 shows the new value.
        Assert.Equal("CR9", f.grCot.get_TextMatrix(Linha(f.grCot, "2"), 5))
        ' This makes every sub-group total 100, and the parameterised statements below then
        ' rebuild sub-group 2 as 60 on account 20 plus 40 on account 21.
        Executa("UPDATE GRUPAMENTO_CONTABILIZACAO SET gcoPercentual = 100 WHERE gcoCodPlanoContas = 'T5'")
        ' After that edit, closing sums every row of the sub-group: 60 and 40 on two accounts total 100.
        Consulta("UPDATE GRUPAMENTO_CONTABILIZACAO SET gcoPercentual = 60 WHERE gcoCodPlanoContas = ? AND gcoCodSubGrupo = 2", "T5")
        Consulta("INSERT INTO CONTA_ESTRUTURA (cstCodEmpresa, cstCodPlanoContas, cstCodContaEstrutMestra, cstDenominacao, cstNatureza, cstCaractOrganiz) VALUES (?, ?, ?, ?, ?, 4)", "001", "T5", "21", "Férias", "1")
        Consulta("INSERT INTO GRUPAMENTO_CONTABILIZACAO (gcoCodEmpresa, gcoCodGrupo, gcoCodSubGrupo, gcoCodPlanoContas, gcoCodContaEstrutMestra, gcoPercentual, gcoReserva) VALUES (?, 901, 2, ?, ?, 40, '')", "001", "T5", "21")
        ' Every sub-group now totals 100 (sub-group 1 alone, sub-group 2 as 60 plus 40), so the
        ' unload goes through and the form is disposed.
        VBLibrary.VB6Methods.Unload6(f)
        Assert.True(f.IsDisposed)
    End Sub

End Class
