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
        f.ckIdCaracFuncTipoSalar.Value = 1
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

End Class
