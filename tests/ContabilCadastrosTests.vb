Imports System.Windows.Forms

''' <summary>
''' Contabilização › Cadastros (issue 11): the account structure of plan P1, its detail accounting
''' accounts and the rubric groups' accounts, typed in through the forms that the main window's
''' Contabilização menu opens, and their reports.
''' </summary>
Public Class ContabilCadastrosTests
    Implements IDisposable

    Public Sub New()
        AbreSessao()
        ' The main window: the forms take their icon and the tree its pictures from it.
        If Not TypeOf CR77LibView.FMDI Is ZentaRia.MDIZentaRia Then CR77LibView.CR_s76SetMDI(New ZentaRia.MDIZentaRia)
        If ZentaRia.CTLib.PE_Priv.EstrContab = "" Then
            ' A user holding every privilege of the module, as the main window's company choice gives them.
            CR77LibLogin.HSIS.UsrNivel = 1
            CR77LibLogin.HSIS.UsrPrivilegioNivel = "11111111"
            Assert.True(ZentaRia.CTLib.CT_fVerificaAcesso())
        End If
        For Each sTabela In {"TIPO_PLANO", "CONTA_ESTRUTURA", "CONTA_CONTABIL", "GRUPAMENTO_CONTABILIZACAO"}
            Consulta("DELETE FROM " & sTabela)
        Next
        Consulta("INSERT INTO TIPO_PLANO (tplCodEmpresa, tplCodPlanoContas, tplDenominacao, tplHabilitado) VALUES (?, 'P1', 'Plano Um', 0)", CR77Lib.P_EmpPlnContbl)
        Responde(DialogResult.OK)
    End Sub

    ''' <summary>The toolbar's Imprimir button (the toolbar's ninth), that no enum member names.</summary>
    Private Const ImprimeBotao As CRToolBar80.crEnumTBBotoes = 9

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            f.Dispose()
        Next
    End Sub

    Private Shared Function Le(ByVal pSql As String, ByVal ParamArray pValores() As Object) As Object
        Dim rs = Consulta(pSql, pValores)
        Return If(rs.EOF, Nothing, rs.Fields(0).Value)
    End Function

    ''' <summary>Clicks node pChave of a form's tree, as the user does: its NodeClick handler runs.</summary>
    Private Shared Sub ClicaNo(ByVal pForm As Object, ByVal pChave As String)
        Dim oNo = pForm.LWConta.Nodes.Item(pChave)
        pForm.LWConta.SelectedItem = oNo
        pForm.GetType().GetMethod("LWConta_NodeClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(pForm, {oNo})
    End Sub

    ''' <summary>The structure form as the main window opens it, with plan P1 chosen in its pick list.</summary>
    Private Shared Function fAbreEstrutura() As ZentaRia.f77EstruturaConta
        Dim f = ZentaRia.My.MyProject.Forms.f77EstruturaConta
        f.Show()
        f.cmdPLst(0).PerformClick()
        Assert.Equal("P1", f.txCodPlanoContas.Text)
        Return f
    End Function

    ''' <summary>Types structure account pCodigo in through the form (job 51).</summary>
    Private Shared Sub sIncluiEstrutura(ByVal f As ZentaRia.f77EstruturaConta, ByVal pCodigo As String, ByVal pNome As String)
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crbtNovo)
        f.txCodContaEstrutMestra.Text = pCodigo
        f.txDenominacao.Text = pNome
        f.opNatureza(1).Value = True
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
    End Sub

    <Fact>
    Public Sub IncluiEditaEExcluiUmaContaDaEstrutura()
        Dim f = fAbreEstrutura()
        sIncluiEstrutura(f, "100", "Salarios")
        Assert.Equal("Salarios", Le("SELECT cstDenominacao FROM CONTA_ESTRUTURA WHERE cstCodPlanoContas = 'P1' AND cstCodContaEstrutMestra = '100'"))
        Assert.Equal("2", Le("SELECT cstNatureza FROM CONTA_ESTRUTURA WHERE cstCodContaEstrutMestra = '100'"))
        Assert.Equal(3S, Le("SELECT cstCaractOrganiz FROM CONTA_ESTRUTURA WHERE cstCodContaEstrutMestra = '100'"))
        ' The tree lists it (job 50); a click shows it in the edit frame.
        Dim oNo = f.LWConta.Nodes("P100")
        Assert.Contains("Salarios", oNo.Text)
        f.txCodContaEstrutMestra.Text = ""
        ClicaNo(f, "P100")
        Assert.Equal("Salarios", f.txDenominacao.Text)
        Assert.True(f.opNatureza(1).Value)
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_EDITAR)
        f.txDenominacao.Text = "Salarios e Ordenados"
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
        Assert.Equal("Salarios e Ordenados", Le("SELECT cstDenominacao FROM CONTA_ESTRUTURA WHERE cstCodContaEstrutMestra = '100'"))
        ClicaNo(f, "P100")
        Responde(DialogResult.Yes)
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir)
        Assert.Equal(0L, Le("SELECT COUNT(*) FROM CONTA_ESTRUTURA"))
    End Sub

    <Fact>
    Public Sub UmaContaComContasContabeisNaoMudaDeCaracteristica()
        Dim f = fAbreEstrutura()
        sIncluiEstrutura(f, "100", "Salarios")
        Consulta("INSERT INTO CONTA_CONTABIL (ccoCodEmpresa, ccoCodPlanoContas, ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe) VALUES (?, 'P1', '100', '1101')", CR77Lib.P_EmpPlnContbl)
        ClicaNo(f, "P100")
        Responde(DialogResult.OK)
        f.cbCaractOrganiz.ListIndex = 3
        ' fNaoPodeAlterar refuses it and the stored characteristic comes back.
        Assert.Equal({"Crítica"}, Dialogos.ToArray())
        Assert.Equal(2, f.cbCaractOrganiz.ListIndex)
        Consulta("DELETE FROM CONTA_CONTABIL")
        f.cbCaractOrganiz.ListIndex = 3
        Assert.Equal(3, f.cbCaractOrganiz.ListIndex)
        Assert.Equal({"Crítica"}, Dialogos.ToArray())
    End Sub

    ''' <summary>
    ''' The detail accounts of structure account 100 (jobs 52-54): its form, opened from the structure
    ''' form, runs pAcoes while it is shown.
    ''' </summary>
    Private Shared Sub sAbreContas(ByVal pAcoes As Action(Of ZentaRia.f77ContaContabil))
        Dim f = fAbreEstrutura()
        sIncluiEstrutura(f, "100", "Salarios")
        ClicaNo(f, "P100")
        Dim bRodou As Boolean, oErro As Exception = Nothing
        Dim c = ZentaRia.My.MyProject.Forms.f77ContaContabil
        ' The form's own error handling would hide a failed assertion: it is carried out.
        AddHandler c.Load, Sub()
                               Try
                                   pAcoes(c)
                                   bRodou = True
                               Catch ex As Exception
                                   oErro = ex
                               End Try
                               c.Close()
                           End Sub
        f.cmdCtaDet.PerformClick()
        If oErro IsNot Nothing Then Throw oErro
        Assert.True(bRodou)
    End Sub

    ''' <summary>Types detail account pDetalhe in, exported as pExportado, with history 5.</summary>
    Private Shared Sub sIncluiConta(ByVal c As ZentaRia.f77ContaContabil, ByVal pDetalhe As String, ByVal pExportado As String)
        c.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crbtNovo)
        c.txeCodContaEstrutDetalhe.Text = pDetalhe
        c.txeCodContabilExportado.Text = pExportado
        c.txCodHistorico.Text = "5"
        c.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
    End Sub

    <Fact>
    Public Sub IncluiEditaEExcluiUmaContaContabil()
        Dim sExportado As String = "", sDepois As String = "", lDepoisDeExcluir As Long = -1
        sAbreContas(Sub(c)
                        Assert.Equal("100", c.txCodContaEstrutMestra.Text)
                        Assert.Equal("P1", c.txCodPlanoContas.Text)
                        sIncluiConta(c, "1101", "31101")
                        sExportado = Le("SELECT ccoCodContabilExportado FROM CONTA_CONTABIL WHERE ccoCodPlanoContas = 'P1' AND ccoCodContaEstrutMestra = '100' AND ccoCodContaEstrutDetalhe = '1101' AND ccoCodHistorico = 5")
                        ' The tree lists it (job 53); a click shows it.
                        ClicaNo(c, "P1101")
                        Assert.Equal("31101", Trim(c.txeCodContabilExportado.Text))
                        c.txeCodContabilExportado.Text = "31199"
                        c.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
                        sDepois = Le("SELECT ccoCodContabilExportado FROM CONTA_CONTABIL WHERE ccoCodContaEstrutDetalhe = '1101'")
                        ClicaNo(c, "P1101")
                        Responde(DialogResult.Yes)
                        c.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir)
                        lDepoisDeExcluir = Le("SELECT COUNT(*) FROM CONTA_CONTABIL")
                    End Sub)
        Assert.Equal("31101", sExportado)
        Assert.Equal("31199", sDepois)
        Assert.Equal(0L, lDepoisDeExcluir)
    End Sub

    <Fact>
    Public Sub ContaContabilIncompletaOuRepetidaNaoEGravada()
        Dim lSemHistorico As Long = -1, lRepetida As Long = -1, sDialogos As String = ""
        sAbreContas(Sub(c)
                        Responde(DialogResult.OK)
                        c.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crbtNovo)
                        c.txeCodContaEstrutDetalhe.Text = "1101"
                        c.txeCodContabilExportado.Text = "31101"
                        c.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
                        lSemHistorico = Le("SELECT COUNT(*) FROM CONTA_CONTABIL")
                        sIncluiConta(c, "1101", "31101")
                        ' The same detail account a second time: Salva answers 15.
                        sIncluiConta(c, "1101", "31102")
                        lRepetida = Le("SELECT COUNT(*) FROM CONTA_CONTABIL")
                        ' The messages, leaving out the accounts' own modal form.
                        sDialogos = String.Join("/", Dialogos.Where(Function(d) d <> c.Text))
                    End Sub)
        Assert.Equal(0L, lSemHistorico)
        Assert.Equal(1L, lRepetida)
        Assert.Equal("Crítica/Atualização", sDialogos)
    End Sub

    ''' <summary>
    ''' The rubric accounting form as the main window opens it, with plan P1 and rubric group 1 chosen
    ''' in its pick lists; structure account 100 of P1 typed in through the structure form.
    ''' </summary>
    Private Shared Function fAbreGrupo() As ZentaRia.f77GrupoContabil
        Dim e = fAbreEstrutura()
        sIncluiEstrutura(e, "100", "Salarios")
        e.Close()
        Consulta("DELETE FROM GRUPO")
        Consulta("DELETE FROM GRUPAMENTO")
        Consulta("INSERT INTO GRUPO (grpCodEmpresa, grpCodGrupo, grpDenominacao) VALUES (?, 1, 'Proventos')", CR77Lib.P_EmpRubrica)
        Consulta("INSERT INTO GRUPAMENTO (gsgCodEmpresa, gsgCodGrupo, gsgCodSubGrupo, gsgDenomGrupamento) VALUES (?, 1, 1, 'Salario Base')", CR77Lib.P_EmpRubrica)
        Dim f = ZentaRia.My.MyProject.Forms.f77GrupoContabil
        f.Show()
        f.cmdPLst(0).PerformClick()
        f.cmdPLst(1).PerformClick()
        Assert.Equal("1", f.txCodGrupo.Text)
        Return f
    End Function

    ''' <summary>Links sub-group 1 to account 100 with share pPercentual, through the Inclusão tab (job 56).</summary>
    Private Shared Sub sIncluiVinculo(ByVal f As ZentaRia.f77GrupoContabil, ByVal pPercentual As String)
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crbtNovo)
        Assert.Equal(1, f.SSTab1.Tab)
        f.cmdPList(0).PerformClick()
        f.cmdPList(1).PerformClick()
        f.txPercentual.Text = pPercentual
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
    End Sub

    <Fact>
    Public Sub IncluiEditaEExcluiAContaDeUmSubGrupo()
        Dim f = fAbreGrupo()
        sIncluiVinculo(f, "")
        ' A blank share is the whole of it.
        Assert.Equal(100.0, Le("SELECT gcoPercentual FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodGrupo = 1 AND gcoCodSubGrupo = 1 AND gcoCodPlanoContas = 'P1' AND gcoCodContaEstrutMestra = '100'"))
        ' The list shows it (job 55); a double click edits it.
        Assert.Equal("Salario Base", f.grCot.get_TextMatrix(1, 1))
        Assert.Equal("Salarios", f.grCot.get_TextMatrix(1, 3))
        f.grCot.Row = 1
        f.GetType().GetMethod("grCot_DblClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing)
        Assert.Equal("Salarios", f.txDenomContaMestra.Text)
        f.txCentroResultado.Text = "CR9"
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
        Assert.Equal("CR9", Le("SELECT gcoReserva FROM GRUPAMENTO_CONTABILIZACAO"))
        f.grCot.Row = 1
        f.GetType().GetMethod("grCot_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing)
        Responde(DialogResult.Yes)
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir)
        Assert.Equal(0L, Le("SELECT COUNT(*) FROM GRUPAMENTO_CONTABILIZACAO"))
        Assert.Equal("", Trim(f.grCot.get_TextMatrix(1, 0)))
    End Sub

    <Fact>
    Public Sub SubGrupoQueNaoSomaCemNaoDeixaFechar()
        Dim f = fAbreGrupo()
        sIncluiVinculo(f, "60")
        Responde(DialogResult.OK)
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crbtSair)
        Assert.False(f.IsDisposed)
        Assert.True(f.Visible)
        Assert.Equal({"Crítica"}, Dialogos.ToArray())
        Consulta("UPDATE GRUPAMENTO_CONTABILIZACAO SET gcoPercentual = 100")
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crbtSair)
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub ImprimeAContabilizacaoDasRubricas()
        Dim f = fAbreGrupo()
        sIncluiVinculo(f, "100")
        IO.File.Delete(IO.Path.Combine(CR77LibLogin.HSIS.DiretorioTemp, "rrgrct.txt"))
        f.CRTBAR1.CR_ClicaBotao(ImprimeBotao)
        Dim r = ZentaRia.My.MyProject.Forms.f77GrupoContabilImprime
        Assert.True(r.Visible)
        r.optOpc(1).Value = True
        r.CRTBAR1.CR_ClicaBotao(ImprimeBotao)
        Dim sRelatorio = Relatorio("rrgrct")
        Assert.Contains("{GRUPAMENTO_CONTABILIZACAO.gcoCodPlanoContas} = 'P1' and {GRUPAMENTO_CONTABILIZACAO.gcoCodGrupo} = 1", sRelatorio)
        Assert.Contains("maskImpCtaEstrut= 'XXXXXX'", sRelatorio)
    End Sub

    <Fact>
    Public Sub ImprimeAEstruturaDoPlano()
        Dim f = fAbreEstrutura()
        IO.File.Delete(IO.Path.Combine(CR77LibLogin.HSIS.DiretorioTemp, "rrctrs.txt"))
        f.CRTBAR1.CR_ClicaBotao(ImprimeBotao)
        Dim r = ZentaRia.My.MyProject.Forms.f77EstruturaContaImprime
        Assert.True(r.Visible)
        r.optOpc(1).Value = True
        r.opRel(1).Value = True
        r.CRTBAR1.CR_ClicaBotao(ImprimeBotao)
        Assert.Contains("{CONTA_ESTRUTURA.cstCodPlanoContas} = 'P1'", Relatorio("rrctrs"))
    End Sub

End Class
