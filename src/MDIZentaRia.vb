' Main MDI window of the accounting module: it starts the session, applies module options and
' routes menu and toolbar commands to child forms. On load it checks that the system is
' initialized and loads the companies the user may access. It then reads module options into
' global flags that later decide which rateio, contabilização and integration forms open.
' sSetStatus turns most menus and toolbar buttons on or off as a group; company selection, manual
' lock/unlock and the timer-driven inactivity or restricted-hour lock all use it. The menu tag
' "D"/"B", fModuloBloqueado and I_ModBloqInatRestAcesso hold the lock state that the unlock paths
' and QueryUnload read.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Imports CR77Lib
Imports CR77LibView
Imports CR77LibWAPI
Imports CR77LibHHelp

Partial Friend Class MDIZentaRia
	Inherits VB6MdiForm

    Dim oSelFol As oSelecFolhas

	''' <summary>
	''' Set only by the manual lock in mnuArqOpc_click index 3, and cleared by its unlock and at the
	''' end of a successful load. While True, QueryUnload refuses to close. The timer lock uses
	''' I_ModBloqInatRestAcesso instead and does not touch this flag.
	''' </summary>
	Private fModuloBloqueado As Boolean
	''' <summary>
	''' Set just before the failed-load Unload6 call, so QueryUnload closes the window without
	''' asking the user to confirm.
	''' </summary>
	Private fErroCargaMDI As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        oSelFol = New oSelecFolhas
        Me.InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        mnuArqOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuArqOpc_000, mnuArqOpc_002, mnuArqOpc_003, mnuArqOpc_004, mnuArqOpc_006})
        mnuCadOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuCadOpc_000, mnuCadOpc_001, mnuCadOpc_002, mnuCadOpc_004})
        mnuCadAuxOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuCadAuxOpc_000, mnuCadAuxOpc_001, mnuCadAuxOpc_002})
        mnuApropOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuApropOpc_000, mnuApropOpc_002, mnuApropOpc_004, mnuApropOpc_005})
        mnuContOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuContOpc_000, mnuContOpc_001, mnuContOpc_003, mnuContOpc_005, mnuContOpc_007})
        mnuIntFin = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuIntFin_000, mnuIntFin_001})
        mnuCustomOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuCustomOpc_000})
        mnuAjuOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuAjuOpc_000, mnuAjuOpc_002})
        Me.ObjectIsInitializing = False
    End Sub

    ''' <summary>
    ''' Enables or disables, as one group, the password, lock and exit-side File items, the four
    ''' main menus and the toolbar. On Error Resume Next makes each assignment independent, so one
    ''' item that cannot be set does not stop the others.
    ''' </summary>
    Private Sub sSetStatus(ByVal pModo As Boolean)

        On Error Resume Next
        mnuArqOpc(2).Enabled = pModo
        mnuArqOpc(3).Enabled = pModo
        mnuArqOpc(5).Enabled = pModo

        mnuCadastros.Enabled = pModo
        mnuApropRat.Enabled = pModo
        mnuContab.Enabled = pModo
        mnuCustom.Enabled = pModo

        Dim i As Short
        For i = 1 To Toolbar.Buttons.Count
            ' Buttons tagged 1 are skipped, so they keep whatever state they had whether the
            ' module is enabled or disabled.
            If Toolbar.Buttons(i).Tag <> 1 Then
                Toolbar.Buttons(i).Enabled = pModo
            End If
        Next

    End Sub

	''' <summary>
	''' Activates the company picked in the selection panel. The entry text is split at its first
	''' hyphen into code and name. The company is started, the choice is saved in the registry and
	''' pushed to the module, audit and encryption objects, and menus are re-enabled subject to the
	''' access check. Every path, error or not, ends at L0 and hides the panel.
	''' </summary>
	Private Sub cbEmpresa_Click() Handles cbEmpresa.Click
        Dim fIniciaForms As Boolean
        On Error GoTo L0

        ' Copies the clicked position into ListIndex, so the VB6-style code that reads ListIndex
        ' sees the same item.
        cbEmpresa.ListIndex = cbEmpresa.SelectedIndex

        ' Cleared first, so a company that fails to start leaves no old name in the status bar.
        stBar.Panels(2).Text = ""
        fIniciaForms = True
        ' Example: "001 - Matriz" gives code "001" and name "Matriz". Text without a hyphen makes
        ' InStr return 0, Left gets -1 and raises an error, which jumps to L0.
        HSIS.CodEmpresa = Trim(VB.Left(cbEmpresa.Text, InStr(cbEmpresa.Text, "-") - 1))
        HSIS.NomeEmpresa = Trim(VB.Mid(cbEmpresa.Text, InStr(cbEmpresa.Text, "-") + 1))
        fIniciaForms = CR_f77IniciaEmpresa()
        If Not fIniciaForms Then GoTo L0

        stBar.Panels(2).Text = HSIS.CodEmpresa & "-" & HSIS.NomeEmpresa

        ' Saves the last selected company under the version subkey of the local-machine SOFTWARE
        ' key.
        With oRegistry
            .CR_HKEY = crLOCAL_MACHINE  'MACH KEY
            .CR_PermanentKey = "SOFTWARE"
            .CR_SubKey = "Mitadex\" & HSIS.VERSAO
            Call .CR_GravaValor("UltimaSelecao", "Empresa", HSIS.CodEmpresa)
        End With

        With oModObj
            .CR_NroWSAtual = HSIS.NroEstacao
            .CR_CodEmpresa = HSIS.CodEmpresa
            .CR_TipoRestricao = oSegMgr.CR_TipoRestricao(HSIS.CodEmpresa)
        End With
		
        oAudit.CR_aCodEmpresa = HSIS.CodEmpresa
        fVerificaChaveCripto()

        ' Everything is enabled first and then switched off again if the access check fails.
        ' Reversing the order would leave the menus enabled for users without access.
        sSetStatus(True)
        If Not CT_fVerificaAcesso Then sSetStatus(False)

L0:
        picSelEmp.Visible = False
    End Sub

	Private Sub cmdFecha_Click() Handles cmdFecha.Click

        picSelEmp.Visible = False
        ' Re-enables the toolbar button that opened the panel. Menus that mnuArqOpc_click index 0
        ' disabled stay as they are.
        Toolbar.Buttons("EMPRESA").Enabled = True
	End Sub
	
	''' <summary>
	''' Loads the session in a fixed order: system check, permitted companies, client key, library
	''' start, customizations, option manager, then the module options. Any step that returns False
	''' jumps to L1 and closes the form. A runtime error goes to L0, which shows the error and then
	''' falls through to L1.
	''' </summary>
	Private Sub MDIForm_Load() Handles MyBase.Load

        Dim iOpcao As Short
        Dim sResp As String = ""

        On Error GoTo L0

        CR_s76SetMDI(Me)
        mnuArqOpc(4).Checked = HSIS.MostraTituloTBar

        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

        fErroCargaMDI = False
        sSetStatus(True)

        '--- Inicializando Modulo ----

        If Not oModObj.CR_fSistemaInicializado Then
            oErr.CR_Msg(23, vbCritical, "Inicialização")
            GoTo L1
        End If

        '--- Carrega empresas permitidas ao usuário nesta máquina
        If Not CR_f76CarregaEmpresasUsuario() Then GoTo L1

        Call fBuscaChaveClienteNaMitadex()

        stBar.Panels(4).Text = "Versão: " & gVersaoLicenca.Replace("777", "800")

        ' Receives the previous-instance flag, the command line and the module number; a False
        ' result aborts the load.
        If Not CR_f77Inicializa(VisualBasic6_Support.App6.PrevInstance, Command(), HSIS.NroModulo) Then GoTo L1

        'Carrega dinamicamente as customizações
        Call CR_f77CarregaCustomizacoes()

        P_CstGlb = UCase(oModObj.CR_fGetParamGlobal(6))

        oFAD.CR_fGetOpcaoModulo(9, 26, sResp)
        ' Module option 9/26 equal to "1" hides this toolbar button.
        If sResp.Trim() = "1" Then
            Toolbar_Button99.Visible = False
        End If

        VisualBasic6_Support.App6.HelpFile = CR_f76SetCaminhoAjuda("CRCtb77.chm")
        setaHelpContextID(Me)

        With oOpcMgr
            .CR_Conexao = HSIS.BDConexao
            .CR_NroModulo = HSIS.NroModulo
            .CR_ClasseBD = HSIS.BDClasse
            .CR_UserNivel = HSIS.UsrNivel
            .CR_NomeModulo = HSIS.CustomID
            If Not .CR_Inicializa Then GoTo L1
        End With

        'ALL_TIPO_RATEIO_PROJ_LOTAC - 0= sem Proj ou Lotac, 1=normal, 2=hierarquia
        oFAD.CR_fGetOpcaoModulo(6, 13, sResp)
        ' Option 6/13: "1" and "2" select the project/lotação rateio type; blank or any other
        ' value gives 0 (no rateio).
        If Trim(sResp) = "1" Then
            CT_TipoRateioProjeto = 1
        ElseIf Trim(sResp) = "2" Then
            CT_TipoRateioProjeto = 2
        Else
            CT_TipoRateioProjeto = 0
        End If

        oFAD.CR_fGetOpcaoModulo(6, 17, sResp)
        If Trim(sResp) = "1" Then
            CT_RateioProjetoLotac = 1
        Else
            CT_RateioProjetoLotac = 0
        End If

        ' Lotação rateio cannot be on without project rateio. Customization CST0017 then forces
        ' hierarchical rateio with lotação, whatever the options say.
        If CT_TipoRateioProjeto = 0 Then CT_RateioProjetoLotac = 0
        If HSIS.CustomID = "CST0017" Then
            CT_TipoRateioProjeto = 2
            CT_RateioProjetoLotac = 1
        End If

        ' With no project rateio, the related registration item and the financial integration menu
        ' are hidden.
        If CT_TipoRateioProjeto = 0 Then
            mnuCadOpc(4).Visible = False
            mnuIntegrFinanc.Visible = False
        End If

        'ALL_TIPO_CONTABIL
        oFAD.CR_fGetOpcaoModulo(6, 35, sResp)
        ' Example: option "1" with CT_TipoRateioProjeto = 2 gives 2. Option "2" gives 1 when
        ' LCTO_CONTABIL_PROJ_ATIV has no columns. A blank option behaves like "1".
        ' mnuContOpc_Click index 3 reads the result.
        If Trim(sResp) = "1" Then
            CT_TipoContabilização = 1
            If CT_TipoRateioProjeto <> 0 Then CT_TipoContabilização = 2
        ElseIf Trim(sResp) = "2" Then
            CT_TipoContabilização = 2
            If Not oModObj.CR_f77ExisteColunaTabela("LCTO_CONTABIL_PROJ_ATIV", "*") Then
                CT_TipoContabilização = 1
            End If
        Else 'Se em branco
            CT_TipoContabilização = 1
            If CT_TipoRateioProjeto <> 0 Then CT_TipoContabilização = 2
        End If


        ' Cleared first, so that if the call leaves it untouched the previous option's answer is
        ' not read as this one.
        sResp = ""
        Call oFAD.CR_fGetOpcaoModulo(6, 10, sResp)
        ' Only an exact "0" turns the link off. Blank, "1" or " 0" (not trimmed here, unlike the
        ' options above) all give True.
        If sResp = "0" Then
            F_Opcoes.VincEspFolhaUsr = False
        Else
            F_Opcoes.VincEspFolhaUsr = True
        End If

        fModuloBloqueado = False
        stBar.Panels(3).Text = "ATIVO"
        ' Tag "D" marks the unlocked state that mnuArqOpc_click index 3 tests to decide between
        ' locking and unlocking.
        mnuArqOpc(3).Tag = "D"
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Me.Show(0)
        Exit Sub

L0:
        iOpcao = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Carga da MDI", 0)

L1:
        ' Set before Unload6 so QueryUnload skips the closing confirmation during this forced
        ' close.
        fErroCargaMDI = True
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        VB6Methods.Unload6(Me)
    End Sub

	Private Sub MDIForm_QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short) Handles MyBase.QueryUnload

        ' A manually locked module cannot be closed until it is unlocked.
        If fModuloBloqueado = True Then
            VB6Methods.MsgBox6("Desbloqueie o Módulo para encerrar!", vbCritical, "Aviso")
            Cancel = True
            Exit Sub
        End If

        If Not fErroCargaMDI Then
            ' When the load succeeded, the user's confirmation decides whether closing is
            ' cancelled.
            Cancel = CR_f76ConfirmaEncerramento()
        End If

	End Sub
	
	Private Sub MDIForm_Unload(ByRef Cancel As Short) Handles MyBase.Unload
    ' Each release step is attempted even if an earlier one fails.
    On Error Resume Next

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        Call CR_s77FechaCustomizacoes()
        HSIS.BDConexao = Nothing
        FMDI = Nothing
        oOpcMgr = Nothing

	End Sub
	
	Private Sub mnuAjuOpc_click(ByRef Index As Short)

        On Error Resume Next
        picSelEmp.Visible = False

        Select Case Index
            Case 0
                Call CR_s77ObtemAjuda(VisualBasic6_Support.App6.HelpFile)
            Case 2
                ' Show(1) opens session info as a modal dialog; the other menu handlers open forms
                ' modelessly with Show(0).
                f77InfoSessao.Show(1)
        End Select
	End Sub

	''' <summary>
	''' Each index of the control array opens its own form. On error, the message is reported
	''' through oErr and the hourglass cursor is restored.
	''' </summary>
	Private Sub mnuApropOpc_Click(ByRef Index As Short)

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        picSelEmp.Visible = False

		On Error GoTo L0

        Select Case Index
            Case 0
                f77ApropriaProjetoLotac.Show(0)
            Case 2
                f77ApropriaCCusto.Show(0)
            Case 4
                f77RateioLotacao.Show(0)
            Case 5
                f77ExpFichaFinancNewFlex.Show(0)
        End Select

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

L0:
        oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Apropriação/Rateio")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub mnuApropRVOpc_Click(ByRef Index As Short)

    End Sub

	''' <summary>
	''' Handles the File menu. Index 0 opens company selection, 2 changes the password, 3 locks or
	''' unlocks the module (chosen by its Tag), 4 toggles toolbar titles, and 6 closes the window,
	''' which goes through QueryUnload.
	''' </summary>
	Private Sub mnuArqOpc_click(ByRef Index As Short)

        Dim oLgn As CRLgnMgr80.CRPerfil

        On Error Resume Next

        Select Case Index
            Case 0
                ' Company selection is refused while any child form is active. Otherwise menus
                ' stay disabled until cbEmpresa_Click or cmdFecha_Click closes the panel.
                If FMDI.ActiveForm Is Nothing = False Then
                    VB6Methods.MsgBox6("Feche todas as telas para selecionar Empresa!", VBCRITICAL, "Seleção")
                Else
                    picSelEmp.Visible = True
                    sSetStatus(False)
                End If
            Case 2
                Dim fTrocou As Boolean
                fTrocou = oLogin.CR_TrocaSenha(HSIS.UsrNome)
                ' The password change is audited only when the change actually happened.
                If fTrocou Then
                    Call oAudit.CR_Registra("Troca de Senha")
                End If
            Case 3
                If FMDI.mnuArqOpc(3).Tag = "D" Then
                    If Not FMDI.ActiveForm Is Nothing Then
                        VB6Methods.MsgBox6("Feche todas as telas para bloquear o Módulo!", VBCRITICAL, "Seleção")
                    Else
                        ' After everything is disabled, item 3 is enabled again and renamed, so
                        ' unlock stays reachable. Tag "B" marks the locked state.
                        sSetStatus(False)
                        FMDI.mnuArqOpc(0).Enabled = False
                        FMDI.mnuArqOpc(2).Enabled = False
                        FMDI.mnuArqOpc(4).Enabled = False
                        FMDI.mnuArqOpc(3).Enabled = True
                        FMDI.mnuArqOpc(3).Caption = "&Desbloqueia Módulo..."
                        FMDI.mnuArqOpc(3).Tag = "B"
                        picSelEmp.Visible = False
                        Toolbar.Buttons.Item("EMPRESA").Enabled = False
                        stBar.Panels(3).Text = "BLOQUEADO"
                        fModuloBloqueado = True
                    End If
                Else
                    ' Unlock needs an internal login that returns a profile with a non-empty user
                    ' ID. Otherwise the module stays locked.
                    oLgn = oLogin.CR_LoginInterno(HSIS.UsrNome)
                    If Not (oLgn Is Nothing) Then
                        If (oLgn.CR_UserID <> "") Then
                            sSetStatus(True)
                            If Not CT_fVerificaAcesso Then sSetStatus(False)
                            FMDI.mnuArqOpc(3).Caption = "&Bloqueia Módulo..."
                            FMDI.mnuArqOpc(3).Tag = "D"
                            FMDI.mnuArqOpc(0).Enabled = True
                            FMDI.mnuArqOpc(3).Enabled = True
                            FMDI.mnuArqOpc(2).Enabled = True
                            FMDI.mnuArqOpc(4).Enabled = True
                            fModuloBloqueado = False
                            stBar.Panels(3).Text = "ATIVO"
                        End If
                    End If
                End If

            Case 4
                mnuArqOpc(4).Checked = Not mnuArqOpc(4).Checked
                HSIS.MostraTituloTBar = mnuArqOpc(4).Checked
            Case 6
                VB6Methods.Unload6(Me)
        End Select

    End Sub

    Private Sub mnuCadAuxOpc_Click(ByRef Index As Short)

        On Error GoTo L0
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        picSelEmp.Visible = False

        Select Case Index
            Case 0
                f77IFCACadastroHeader.Show(0)
            Case 1
                f77CalendHeader.Show(0)
            Case 2
                f77CadEspeciePagto.Show(0)
        End Select

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

L0:
        oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Integração Financeira")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub mnuCadOpc_Click(ByRef Index As Short)

        On Error GoTo L0
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        picSelEmp.Visible = False

        Select Case Index
            Case 0
                f77TipoPlanoContaNew.Show(0)
            Case 1
                f77HistoricoContabil.Show(0)
            Case 2
                f77HistoricoContabilComplemento.Show(0)
        End Select

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

L0:
        oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Contabilização")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Runs the customization named in the clicked item's Tag for this module. No error handler is
    ''' set here.
    ''' </summary>
    Private Sub mnuCustomOpc_Click(ByRef Index As Short)

        picSelEmp.Visible = False
        Call CR_s77ExecutaCustomizacao(HSIS.NroModulo, CStr(mnuCustomOpc(Index).Tag))

    End Sub

    Private Sub mnuContOpc_Click(ByRef Index As Short)

        On Error GoTo L0
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        picSelEmp.Visible = False

        Select Case Index
            Case 0
                f77EstruturaConta.Show(0)
            Case 1
                f77GrupoContabil.Show(0)
            Case 3
                ' Example: project rateio 0, another customization and CT_TipoContabilização 1
                ' open the older form. Any one of the three conditions selects the new one.
                If CT_TipoRateioProjeto <> 0 Or HSIS.CustomID = "CST0004" Or CT_TipoContabilização = 2 Then
                    f77GeraContabilizacaoNew.Show(0)
                Else
                    f77GeraContabilizacao.Show(0)
                End If
            Case 5
                f77ContabilizacaoImprime.Show(0)
            Case 7
                f77MovimContabilImprime.Show(0)
        End Select
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

L0:
        oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Contabilização")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub mnuIntFin_Click(ByRef Index As Short)

        On Error GoTo L0
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        picSelEmp.Visible = False

        Select Case Index
            Case 0
                Select Case HSIS.CustomID
                    ' These three customizations use the New variants of both integration forms.
                    Case "CST0060", "CST0121", "CST0124"
                        Call f77GeraIntegracaoCPagarNew.Show(0)
                    Case Else
                        Call f77GeraIntegracaoCPagar.Show(0)
                End Select
            Case 1
                Select Case HSIS.CustomID
                    Case "CST0060", "CST0121", "CST0124"
                        f77MovimentoFinHeaderNew.Show(0)
                    Case Else
                        f77MovimentoFinHeader.Show(0)
                End Select
        End Select

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

L0:
        oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Integração Financeira")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Runs the automatic lock and unlock. The idle time in seconds is tick count minus the
    ''' last-input tick, divided by 1000 and rounded. Example: 125400 − 5000 ms gives 120.4, stored
    ''' as 120. While unlocked, it locks for restricted hours or when the idle limit (set in
    ''' minutes) is reached. Once locked, each tick may offer a login that unlocks and can switch
    ''' the session user.
    ''' </summary>
    Private Sub Timer1_Timer() Handles Timer1.Timer


        Dim Var As LASTINPUTINFO
        Var.cbSize = VB6Methods.Len6(Var)
        GetLastInputInfo(Var)

        Dim SegundosSemUso As Integer

        SegundosSemUso = FormatNumber(((GetTickCount - Var.dwTime) / 1000), 0)

        If I_ModBloqInatRestAcesso = False Then

            ' The idle value at the time of checking, kept for the unlock test below.
            I_TempoAnterior = SegundosSemUso

            ' For restricted users, being inside a restricted hour locks at once. Outside those
            ' hours, only the inactivity limit applies.
            If I_RestricaoHorario = 1 And HSIS.UsrNivel <> 0 Then 'Usuário Espec.

                If oModObj.CR_f77VerificaRestrHorario(HSIS.UsrNome, I_ProcGeracaoAtivo) = False Then

                    If I_TempoMaxInatividade > 0 Then
                        ' The limit is in minutes: 5 means 300 idle seconds. A limit of zero or
                        ' less never locks.
                        If SegundosSemUso >= I_TempoMaxInatividade * 60 Then
                            Call oAudit.CR_Registra("Módulo bloqueado por limite do tempo de inatividade")
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    Call oAudit.CR_Registra("Módulo bloqueado por entrada em horário restrito")
                End If

            Else

                If I_TempoMaxInatividade <= 0 Then
                    Exit Sub
                Else
                    If SegundosSemUso >= I_TempoMaxInatividade * 60 Then
                        Call oAudit.CR_Registra("Módulo bloqueado por limite do tempo de inatividade")
                    Else
                        Exit Sub
                    End If
                End If

            End If

            ' Locking disables the exit item too. Every visible form except this one is disabled,
            ' so nothing can be used until a login succeeds.
            FMDI.Timer1.Interval = 1000
            I_ModBloqInatRestAcesso = True
            'DESABILITA CONTROLES
            sSetStatus(False)
            FMDI.mnuArqOpc(0).Enabled = False
            FMDI.mnuArqOpc(2).Enabled = False
            FMDI.mnuArqOpc(3).Enabled = False
            FMDI.mnuArqOpc(4).Enabled = False
            FMDI.mnuArqOpc(6).Enabled = False

            picSelEmp.Visible = False
            Toolbar.Buttons.Item("EMPRESA").Enabled = False
            stBar.Panels(3).Text = "BLOQUEADO"

            Dim frmGen As VB6Form
            ' Desabilitando as telas abertas
            For Each frmGen In VisualBasic6_Support.Forms6
                If frmGen.Visible = True And frmGen.Name <> Me.Name Then
                    frmGen.Enabled = False
                End If
            Next
        End If
        ' Execution reaches here only when locked, either just now or on an earlier tick. Example:
        ' locked at 300 idle seconds with a generation process running. At 301 seconds the login
        ' is skipped; after fresh input the idle count drops below 300 and the login is offered.
        If Not (I_ProcGeracaoAtivo > 0 And SegundosSemUso >= I_TempoAnterior) Then
            Dim oLgn As CRLgnMgr80.CRPerfil
            oLgn = oLogin.CR_LoginInternoFlexivel(HSIS.UsrNome)

            If Not (oLgn Is Nothing) Then

                If oLgn.CR_UserID <> "" Then

                    ' A successful login replaces the session user's identity and level, and the
                    ' audit user, before access is re-checked.
                    HSIS.UsrNivel = oLgn.CR_UserNivel
                    HSIS.UsrNome = oLgn.CR_UserID
                    HSIS.UsrNomeNivel = oLgn.CR_UserNomeNivel
                    HSIS.UsrPrivilegioNivel = oLgn.CR_UserPrivilegioNivel
                    oAudit.CR_aUserID = UCase(HSIS.UsrNome)
                    sSetStatus(True)
                    If Not CT_fVerificaAcesso Then sSetStatus(False)
                    'Habilita Controles desabilitados

                    FMDI.mnuArqOpc(0).Enabled = True
                    FMDI.mnuArqOpc(3).Enabled = True
                    FMDI.mnuArqOpc(2).Enabled = True
                    FMDI.mnuArqOpc(4).Enabled = True
                    FMDI.mnuArqOpc(6).Enabled = True

                    stBar.Panels(3).Text = "ATIVO"

                    Dim frmGen As VB6Form
                    ' Habilitando as telas
                    For Each frmGen In VisualBasic6_Support.Forms6
                        ' Re-enables every disabled form, then clears the lock flag and resets the
                        ' idle reference. A failed login leaves everything locked until the next
                        ' tick.
                        If frmGen.Enabled = False Then
                            frmGen.Enabled = True
                        End If
                    Next
                    I_ModBloqInatRestAcesso = False
                    FMDI.Timer1.Interval = 1000
                    I_TempoAnterior = SegundosSemUso
                    Call oAudit.CR_Registra("Módulo desbloqueado")
                    Exit Sub

                End If

            End If

        End If

    End Sub

	Private Sub Toolbar_ButtonClick(ByVal Button As VB6Button) Handles Toolbar.ButtonClick

        ' Each toolbar key reuses the matching menu handler, so both paths behave the same.
        Select Case Button.Key
            Case "SAI"
                mnuArqOpc_click(6)
            Case "EMPRESA"
                mnuArqOpc_click(0)
            Case "CALENDAR"
                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                I_dArgRet = oCalend.CR_GetData("")
                Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Case "CALC"
                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                ' Starts the calculator only when the library does not report it already running;
                ' window style 1 shows it normally with focus.
                If Not CR_f76Executando("Calculadora") Then
                    Shell("calc.exe", 1)
                End If
                Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Case "AJUDA"
                mnuAjuOpc_click(0)
            Case "APRPROJ"
                mnuApropOpc_Click(0)
            Case "APRCCUSTO"
                mnuApropOpc_Click(2)
            Case "RATMOV"
                mnuApropOpc_Click(4)
            Case "GERACTBL"
                mnuContOpc_Click(3)
            Case "EXPORTA"
                mnuContOpc_Click(5)
            Case "GRAVATELA"
                sAbreGravador()
        End Select

	End Sub

    Private Sub MDIZentaRia_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        GetPosMonitor()
    End Sub

    Private Sub MDIZentaRia_Resize() Handles MyBase.Resize
        GetPosMonitor()
        ' On resize, the background image for the current customization is also reapplied.
        Call CR_s76SetaImgFundo(CR77LibLogin.HSIS.CustomID)
    End Sub

    ''' <summary>
    ''' Records which monitor the window is on, using only the width of the first screen. Example:
    ''' width 1920, window at X 1800 with width 800 has its center at 2200, giving 1. One screen
    ''' always gives 0.
    ''' </summary>
    Private Sub GetPosMonitor()
        Dim totalScreen As Integer

        totalScreen = System.Windows.Forms.Screen.AllScreens.Count
        If totalScreen >= 2 Then
            If Me.Location.X + (Me.Size.Width \ 2) > System.Windows.Forms.Screen.AllScreens(0).Bounds.Width Then
                FMDINroTela = 1
            Else
                FMDINroTela = 0
            End If

        Else
            FMDINroTela = 0
        End If
    End Sub


End Class
