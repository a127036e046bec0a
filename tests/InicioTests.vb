Imports System.Windows.Forms
Imports CR77LibLogin

''' <summary>
''' The start and the main window's jobs (Arquivo, toolbar, Ajuda, Customização), each through a main
''' window opened as Main opens it, with the seed's company chosen in its list.
''' </summary>
Public Class InicioTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh instance per test, opened as Main opens it, instead of the My.Forms default.
    ''' </summary>
    Private ReadOnly mMDI As ZentaRia.MDIZentaRia

    Public Sub New()
        AbreSessao()
        Responde(DialogResult.OK)
        ' The program has one main window: one that another test left open would hold the screens
        ' that Show(0) opens. It is disposed, not closed (closing it would end the session).
        For Each f In Application.OpenForms.OfType(Of ZentaRia.MDIZentaRia).ToList()
            f.Dispose()
        Next
        mMDI = New ZentaRia.MDIZentaRia
        mMDI.Show()
        ' DoEvents lets the window's load work finish before the test acts.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A test that failed with the module locked unlocks it (a locked main window refuses to close),
        ' and the idle lock, which is the whole program's, is lifted.
        If Not mMDI.IsDisposed AndAlso mMDI.mnuArqOpc(3).Tag = "B" Then mMDI.mnuArqOpc(3).PerformClick()
        CR77Lib.I_ModBloqInatRestAcesso = False
        ' Yes answers the close confirmation, which SairPedeConfirmacao shows is asked.
        Responde(DialogResult.Yes)
        If Not mMDI.IsDisposed Then mMDI.Close()
        ' Closing the main window ends the session (its Unload drops the connection and the options).
        ZentaRia.Inicio.fAbreSessao(Environ("ZENTARIA_BD"))
        ZentaRia.CTLib.oOpcMgr = New CROpcMgr80.CRGerenciadorOpcoes
    End Sub

    Private Sub EscolheEmpresa()
        ' Clearing the choice first makes choosing 001 again a change, even when 001 was already
        ' chosen. The menu then shows the company picker.
        mMDI.cbEmpresa.ListIndex = -1
        mMDI.mnuArqOpc(0).PerformClick()
        ' FindString matches by prefix, and "001 - " is the seed company's entry.
        mMDI.cbEmpresa.ListIndex = mMDI.cbEmpresa.FindString("001 - ")
        Application.DoEvents()
    End Sub

    Private Function fAuditorias(ByVal pOcorrencia As String) As Integer
        Return Consulta("SELECT COUNT(*) FROM SIS_AUDITORIA WHERE Ocorrencia = ?", pOcorrencia).Fields(0).Value
    End Function

    <Fact>
    Public Sub Inicio_AbreASessaoComOUsuarioDasConfiguracoes()
        Assert.Equal("ADMIN", HSIS.UsrNome)
        Assert.Equal("ATIVO", mMDI.stBar.Panels(3).Text)
    End Sub

    <Fact>
    Public Sub EscolherEmpresaHabilitaOsMenusEGuardaAEscolha()
        mMDI.mnuArqOpc(0).PerformClick()
        Assert.True(mMDI.picSelEmp.Visible)
        Assert.False(mMDI.mnuCadastros.Enabled)
        Dim sArquivo = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ZentaRia.reg.txt")
        ' The file is deleted first, so the choice found in it can only come from this selection.
        IO.File.Delete(sArquivo)
        EscolheEmpresa()
        Assert.Equal("001", HSIS.CodEmpresa)
        Assert.Equal("001-Empresa Modelo", mMDI.stBar.Panels(2).Text)
        Assert.True(mMDI.mnuCadastros.Enabled)
        Assert.False(mMDI.picSelEmp.Visible)
        Assert.Contains("UltimaSelecao\Empresa=001", IO.File.ReadAllText(sArquivo))
        ' A company that does not start leaves the menus disabled and no company in the status bar.
        mMDI.cbEmpresa.AddItem("999 - Inexistente")
        mMDI.mnuArqOpc(0).PerformClick()
        mMDI.cbEmpresa.ListIndex = mMDI.cbEmpresa.FindString("999 - ")
        Assert.False(mMDI.mnuCadastros.Enabled)
        Assert.Equal("", mMDI.stBar.Panels(2).Text)
    End Sub

    <Fact>
    Public Sub OAcessoDoUsuarioDesabilitaOQueEleNaoPode()
        ' Columns in order: user, module, resource, privilege. The resource "" is the module
        ' itself, where "1" grants it; "0" refuses a resource.
        Dim sInsere As String = "INSERT INTO SIS_RECURSO_USUARIO VALUES (?, ?, ?, ?)"
        Consulta("DELETE FROM SIS_RECURSO_USUARIO WHERE CodUsuario = ?", "OPER")
        Consulta(sInsere, "OPER", HSIS.NroModulo, "", "1")
        Consulta(sInsere, "OPER", HSIS.NroModulo, "ESPPAGTO", "0")
        Consulta(sInsere, "OPER", HSIS.NroModulo, "APROP", "0")
        Consulta(sInsere, "OPER", HSIS.NroModulo, "CPLHIST", "10000000")
        Consulta(sInsere, "OPER", HSIS.NroModulo, "HSTCONTA", "11011")
        ' From here on, the session acts as OPER.
        HSIS.UsrNome = "OPER"
        HSIS.UsrNivel = 1
        HSIS.UsrPrivilegioNivel = "11111"
        EscolheEmpresa()
        ' By the menu-to-screen table of MenusAbremSuasTelas, mnuCadAuxOpc(2) opens
        ' f77CadEspeciePagto, which ESPPAGTO refuses. The calendar, mnuCadAuxOpc(1), stays open.
        Assert.False(mMDI.mnuCadAuxOpc(2).Enabled)
        Assert.True(mMDI.mnuCadAuxOpc(1).Enabled)
        ' A resource's own privileges go to the form it opens.
        Assert.True(mMDI.mnuCadOpc(2).Enabled)
        Assert.Equal("10000000", ZentaRia.CTLib.PE_Priv.ComplHist)
        ' There he may add complements but neither change nor delete them, and he may not delete a history.
        Consulta("INSERT INTO COMPL_HISTORICO (cplCodEmpresa, cplCodComplHistorico, cplComplemento) VALUES (?, 905, ?)", "001", "Ref. teste")
        Consulta("INSERT INTO HISTORICO_CONTABIL (hisCodEmpresa, hisCodHistorico, hisDenominacao) VALUES (?, 905, ?)", "001", "Teste")
        ' Yes answers any confirmation. Each refused action shows a Privilégio dialog, three in
        ' all.
        Responde(DialogResult.Yes)
        mMDI.mnuCadOpc(2).PerformClick()
        Dim fCompl = ZentaRia.My.MyProject.Forms.f77HistoricoContabilComplemento
        Linha(fCompl.grCot, "905")
        Aciona(fCompl, "grCot_Click")
        fCompl.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_EDITAR)
        ' Captured before the delete, to show that TB_EDITAR left the edit frame disabled.
        Dim fEditou As Boolean = fCompl.frEdicao.Enabled
        fCompl.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir)
        fCompl.Close()
        mMDI.mnuCadOpc(1).PerformClick()
        Dim fHist = ZentaRia.My.MyProject.Forms.f77HistoricoContabil
        Linha(fHist.grCot, "905")
        Aciona(fHist, "grCot_Click")
        fHist.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir)
        fHist.Close()
        ' 1 complement + 1 history = 2 if neither was deleted. The rows are counted, then removed,
        ' and only then asserted, so a failing assertion leaves no test rows behind.
        Dim iFicaram As Integer = Consulta("SELECT (SELECT COUNT(*) FROM COMPL_HISTORICO WHERE cplCodComplHistorico = 905) + COUNT(*) FROM HISTORICO_CONTABIL WHERE hisCodHistorico = 905").Fields(0).Value
        Consulta("DELETE FROM COMPL_HISTORICO WHERE cplCodComplHistorico = 905")
        Consulta("DELETE FROM HISTORICO_CONTABIL WHERE hisCodHistorico = 905")
        Assert.False(fEditou)
        Assert.Equal(2, iFicaram)
        Assert.Equal({"Privilégio", "Privilégio", "Privilégio"}, Dialogos)
        ' The APROP refusal turns off its menu and toolbar button, while Contabilização is still
        ' allowed.
        Assert.False(mMDI.mnuApropRat.Enabled)
        Assert.False(mMDI.Toolbar_Button8.Enabled)
        Assert.True(mMDI.mnuContab.Enabled)
        ' Refused Contabilização as well, he is still refused the registers that he may not use.
        Consulta(sInsere, "OPER", HSIS.NroModulo, "CONTABIL", "0")
        Consulta(sInsere, "OPER", HSIS.NroModulo, "CALPAGTO", "0")
        Consulta(sInsere, "OPER", HSIS.NroModulo, "INTEGRFIN", "0")
        EscolheEmpresa()
        Assert.False(mMDI.mnuContab.Enabled)
        Assert.False(mMDI.mnuCadAuxOpc(1).Enabled)
        Assert.False(mMDI.mnuCadOpc(4).Enabled)
        ' A user refused the module has every menu disabled.
        Consulta("UPDATE SIS_RECURSO_USUARIO SET Privilegio = ? WHERE CodUsuario = ? AND CodRecurso = ?", "0", "OPER", "")
        ' The user's rows are deleted before the assertions, for the same reason as above.
        EscolheEmpresa()
        Consulta("DELETE FROM SIS_RECURSO_USUARIO WHERE CodUsuario = ?", "OPER")
        Assert.False(mMDI.mnuCadastros.Enabled)
        Assert.False(mMDI.mnuContab.Enabled)
    End Sub

    <Fact>
    Public Sub MenusAbremSuasTelas()
        EscolheEmpresa()
        ' These are parallel arrays: menu i must open screen aTelas(i). The last two are the older
        ' forms, which open for a customisation code other than CST0060, CST0121 and CST0124.
        Dim aMenus() As ToolStripMenuItem = {mMDI.mnuCadOpc(0), mMDI.mnuCadOpc(1), mMDI.mnuCadOpc(2), mMDI.mnuCadAuxOpc(0),
            mMDI.mnuCadAuxOpc(1), mMDI.mnuCadAuxOpc(2), mMDI.mnuApropOpc(0), mMDI.mnuApropOpc(2), mMDI.mnuApropOpc(4),
            mMDI.mnuApropOpc(5), mMDI.mnuContOpc(0), mMDI.mnuContOpc(1), mMDI.mnuContOpc(3), mMDI.mnuContOpc(5),
            mMDI.mnuContOpc(7), mMDI.mnuIntFin(0), mMDI.mnuIntFin(1)}
        Dim aTelas() As String = {"f77TipoPlanoContaNew", "f77HistoricoContabil", "f77HistoricoContabilComplemento",
            "f77IFCACadastroHeader", "f77CalendHeader", "f77CadEspeciePagto", "f77ApropriaProjetoLotac", "f77ApropriaCCusto",
            "f77RateioLotacao", "f77ExpFichaFinancNewFlex", "f77EstruturaConta", "f77GrupoContabil", "f77GeraContabilizacaoNew",
            "f77ContabilizacaoImprime", "f77MovimContabilImprime", "f77GeraIntegracaoCPagar", "f77MovimentoFinHeader"}
        For i = 0 To aMenus.Length - 1
            aMenus(i).PerformClick()
            ' DoEvents lets the screen open before the forms are listed.
            Application.DoEvents()
            Dim lAbertas As New List(Of Form)
            ' Only the screens: the main window stays.
            For Each f As Form In Application.OpenForms
                If Not TypeOf f Is ZentaRia.MDIZentaRia Then lAbertas.Add(f)
            Next
            Assert.Contains(aTelas(i), lAbertas.Select(Function(f) f.GetType().Name))
            ' Each screen is closed before the next menu, so the next check sees only the next
            ' menu's screen.
            For Each f In lAbertas
                f.Close()
            Next
        Next
    End Sub

    <Fact>
    Public Sub TrocaDeSenhaVaiAoLogin()
        EscolheEmpresa()
        ' mnuArqOpc(2) shows the sign-in's Troca de Senha.
        mMDI.mnuArqOpc(2).PerformClick()
        Assert.Contains("Troca de Senha", Dialogos)
    End Sub

    <Fact>
    Public Sub BloqueiaRecusaOFechamentoEDesbloqueia()
        EscolheEmpresa()
        ' The same menu locks and unlocks. While it is locked, Close is refused with a notice, and
        ' the window survives.
        mMDI.mnuArqOpc(3).PerformClick()
        Assert.Equal("BLOQUEADO", mMDI.stBar.Panels(3).Text)
        Assert.False(mMDI.mnuCadastros.Enabled)
        mMDI.Close()
        Assert.False(mMDI.IsDisposed)
        Assert.Contains("Aviso", Dialogos)
        mMDI.mnuArqOpc(3).PerformClick()
        Assert.Equal("ATIVO", mMDI.stBar.Panels(3).Text)
        Assert.True(mMDI.mnuCadastros.Enabled)
    End Sub

    <Fact>
    Public Sub EmpresaEBloqueioRecusadosComUmaTelaAberta()
        EscolheEmpresa()
        mMDI.mnuCadOpc(1).PerformClick()
        Application.DoEvents()
        Dim fTela As Form = ZentaRia.My.MyProject.Forms.f77HistoricoContabil
        Assert.Same(fTela, mMDI.ActiveMdiChild)
        ' With a screen open, both the company choice and the lock are refused, each with a
        ' Seleção dialog.
        mMDI.mnuArqOpc(0).PerformClick()
        mMDI.mnuArqOpc(3).PerformClick()
        fTela.Close()
        Assert.Equal({"Seleção", "Seleção"}, Dialogos)
        Assert.False(mMDI.picSelEmp.Visible)
        Assert.Equal("ATIVO", mMDI.stBar.Panels(3).Text)
    End Sub

    <Fact>
    Public Sub InatividadeBloqueiaEOLoginDesbloqueia()
        Const sBloqueio As String = "Módulo bloqueado por limite do tempo de inatividade"
        ' Timer1_Timer is called directly, instead of waiting for the timer.
        Dim oTimer = mMDI.GetType().GetMethod("Timer1_Timer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The audit table keeps rows from earlier runs, so the counts are taken before the test
        ' and compared as differences.
        Dim iAntes As Integer = fAuditorias(sBloqueio)
        Dim iDesbloqueios As Integer = fAuditorias("Módulo desbloqueado")
        EscolheEmpresa()
        ' The last input is set to 61000 ms, 61 s, ago.
        ZentaRia.Inatividade.I_UltimaEntrada = Environment.TickCount - 61000
        ' A limit of zero leaves the module alone; a limit of one minute locks it after 61 idle seconds.
        CR77Lib.I_TempoMaxInatividade = 0
        oTimer.Invoke(mMDI, Nothing)
        Assert.Equal(iAntes, fAuditorias(sBloqueio))
        CR77Lib.I_TempoMaxInatividade = 1
        Try
            ' The sign-in waits for the user: Cancel leaves the module locked, OK unlocks it.
            Responde(DialogResult.Cancel)
            oTimer.Invoke(mMDI, Nothing)
            ' The sign-in shown names the locked user.
            Assert.Contains(Textos, Function(s) s.Contains("ADMIN"))
            Assert.Equal("BLOQUEADO", mMDI.stBar.Panels(3).Text)
            Responde(DialogResult.OK)
            oTimer.Invoke(mMDI, Nothing)
        Finally
            ' The limit goes back to zero even on failure, so that the timer locks no later test.
            CR77Lib.I_TempoMaxInatividade = 0
        End Try
        Assert.Equal("ATIVO", mMDI.stBar.Panels(3).Text)
        ' Two timer calls with a limit of one add exactly one lock and one unlock to the audit.
        Assert.Equal(iAntes + 1, fAuditorias(sBloqueio))
        Assert.Equal(iDesbloqueios + 1, fAuditorias("Módulo desbloqueado"))
        ' Ten idle hours, more seconds than 16 bits hold, leave a limit of zero alone as well.
        ZentaRia.Inatividade.I_UltimaEntrada = Environment.TickCount - 36000000
        oTimer.Invoke(mMDI, Nothing)
        Assert.Equal("ATIVO", mMDI.stBar.Panels(3).Text)
    End Sub

    <Fact>
    Public Sub TitulosDaBarraLigamEDesligam()
        Dim fAntes As Boolean = HSIS.MostraTituloTBar
        mMDI.mnuArqOpc(4).PerformClick()
        ' The menu toggles the session's setting, and its check mark follows it.
        Assert.Equal(Not fAntes, HSIS.MostraTituloTBar)
        Assert.Equal(HSIS.MostraTituloTBar, mMDI.mnuArqOpc(4).Checked)
    End Sub

    <Fact>
    Public Sub SairPedeConfirmacao()
        ' No keeps the window. Yes disposes it, and Dispose then skips its Close.
        Responde(DialogResult.No)
        mMDI.Toolbar_Button1.PerformClick()
        Assert.False(mMDI.IsDisposed)
        Assert.Contains("Encerramento", Dialogos)
        Responde(DialogResult.Yes)
        mMDI.Toolbar_Button1.PerformClick()
        Assert.True(mMDI.IsDisposed)
    End Sub

    <Fact>
    Public Sub CalendarioDevolveAData()
        mMDI.Toolbar_Button4.PerformClick()
        Assert.Equal(Today, CR77Lib.I_dArgRet)
    End Sub

    <Fact>
    Public Sub CalculadoraAbre()
        Dim sPath = Environment.GetEnvironmentVariable("PATH")
        ' The test's stubs folder goes first on the Unix-style PATH, so the calculator started is
        ' the stub. PATH is restored in Finally.
        Environment.SetEnvironmentVariable("PATH", IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs")) & ":" & sPath)
        ' Mono names a process by its program's path; only the calculator this test starts is closed.
        Dim lAntes = Process.GetProcesses().Select(Function(p) p.Id).ToList()
        Try
            mMDI.Toolbar_Button5.PerformClick()
            Dim aCalc As New List(Of Process)
            ' Polls for up to 50 × 100 ms = 5 s.
            For i = 1 To 50
                aCalc = Process.GetProcesses().Where(Function(p) Not lAntes.Contains(p.Id) AndAlso fNome(p).EndsWith("xcalc")).ToList()
                If aCalc.Count > 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.NotEmpty(aCalc)
            For Each p In aCalc
                p.Kill()
            Next
        Finally
            Environment.SetEnvironmentVariable("PATH", sPath)
        End Try
    End Sub

    ''' <summary>The name of a process, "" when it ended meanwhile (other programs run on the machine).</summary>
    Private Shared Function fNome(ByVal p As Process) As String
        Try
            Return p.ProcessName
        Catch ex As InvalidOperationException
            Return ""
        End Try
    End Function

    <Fact>
    Public Sub AjudaMostraOArquivo()
        mMDI.mnuAjuOpc(0).PerformClick()
        Assert.Contains("Ajuda", Dialogos)
    End Sub

    <Fact>
    Public Sub InformacoesDaSessao()
        EscolheEmpresa()
        mMDI.mnuAjuOpc(2).PerformClick()
        Assert.Contains("Informações da Sessão", Dialogos)
        Assert.Contains(Textos, Function(s) s.Contains("ADMIN") AndAlso s.Contains("001 - Empresa Modelo"))
    End Sub

    <Fact>
    Public Sub CustomizacaoExecutaOPrograma()
        Dim sMarca = IO.Path.Combine(IO.Path.GetTempPath(), "zentaria_custom.txt")
        Dim sScript = IO.Path.Combine(IO.Path.GetTempPath(), "zentaria_custom.sh")
        IO.File.Delete(sMarca)
        ' The script uses LF line endings for sh and writes the marker file once the menu runs it.
        IO.File.WriteAllText(sScript, "#!/bin/sh" & vbLf & "echo ok > " & sMarca & vbLf)
        Process.Start("chmod", "+x " & sScript).WaitForExit()
        HSIS.BDConexao.Execute("DELETE FROM SIS_CUSTOMIZACAO")
        ' Columns in order: module, code, name, program path. CR_f77CarregaCustomizacoes then
        ' rebuilds the Customização menu from the table.
        Consulta("INSERT INTO SIS_CUSTOMIZACAO VALUES (?, ?, ?, ?)", HSIS.NroModulo, "CST9", "Teste", sScript)
        CR77LibView.CR_f77CarregaCustomizacoes()
        Assert.Equal("Teste", mMDI.mnuCustomOpc(0).Text)
        mMDI.mnuCustomOpc(0).PerformClick()
        For i = 1 To 50
            If IO.File.Exists(sMarca) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The row is deleted before the assertion, so a failing assertion leaves no row behind.
        HSIS.BDConexao.Execute("DELETE FROM SIS_CUSTOMIZACAO")
        Assert.True(IO.File.Exists(sMarca))
    End Sub

    <Fact>
    Public Sub GravadorDeTela()
        mMDI.Toolbar_Button99.PerformClick()
        Assert.Contains("Gravador de Tela", Dialogos)
    End Sub

End Class
