' Maintains the company's chart-of-accounts plan types. A grid lists them, toolbar buttons add,
' edit, delete and save the selected one, and a second action copies an existing plan to a new
' code. Every record class here follows one pattern: set key fields, call MontaSet or
' MontaSetEspecial, test Retorno for 0 and step with LeProximo, so one object reads a row and then
' writes it under a new key. The lfLoading flag marks field changes made by code so change
' handlers leave the toolbar alone. liModoEdicao carries the insert or update choice from the
' INCLUI or EDITA button to SALVA.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Imports VBLibrary.VB6Extension
Imports VBLibrary.VB6Methods
Imports CRSql80
Imports CRResMgr80
Imports CRLibFAD80
Imports CROpcMgr80
Imports CRSegMgr80
Imports CRCalUnv80

Partial Friend Class f77TipoPlanoContaNew
	Inherits VBLibrary.VB6Form
	
	'** Declarações
	Private oTpPlano As New o77TipoPlanoContabil
	Private Report1 As New CRRelMgr80.CRGerenciadorRelatorios
	''' <summary>
	''' Privilege key read in Form_Load and passed to CR_f76ChecaUsrPriv before duplication,
	''' inclusion, edition and deletion.
	''' </summary>
	Private lsUsrPrivInd As String = ""
	''' <summary>
	''' Set to 1 by INCLUI and to 0 by EDITA and CANCELA. SALVA passes it to Salva and also uses it
	''' to choose the audit text and whether Reserva is cleared.
	''' </summary>
	Private liModoEdicao As Short
	''' <summary>
	''' True while code fills the edit fields, so chkHabilitado_Click, opPlanoPermanente_Click and
	''' txDenominacao_Change do not switch the toolbar as if the user had typed.
	''' </summary>
	Private lfLoading As Boolean
	''' <summary>
	''' Each record object below is reused across calls, so every use first rewrites the key fields
	''' it depends on before MontaSet.
	''' </summary>
	Private oGrupo As New o76GruposRubricas
	Private oCtaEstr As New oContaEstrut
	Private oCtaCtbl As New oContaContbl
	Private oGrpCtbl As New o77GrupoContabil
	Private oGrupam As New o76Grupamento
	Private oGrpRub As New o76GrupamRubrica

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		InitializeComponents()
		' CRTBAR1_Clicado has no Handles clause, so this line is what routes toolbar clicks to it.
		AddHandler CRTBAR1.Clicado, AddressOf CRTBAR1_Clicado
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub InitializeComponents()
		MyBase.ObjectIsInitializing = True
		InitializeComponent()
		cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_001, cmdPLst_000})
		opPlanoPermanente = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opPlanoPermanente_000, opPlanoPermanente_001})
		MyBase.ObjectIsInitializing = False
	End Sub
	
	Private Sub chkHabilitado_Click() Handles chkHabilitado.Click
		
		' Only a user's click changes the toolbar state; ticks set while loading are ignored.
		If Not lfLoading Then
			Call CRTBAR1.CR_SetBarra("2111101")
		End If
		
	End Sub
	
	'** Duplica o plano origem no destino
	Private Sub cmdDuplicacao_Click() Handles cmdDuplicacao.Click
		Dim Resp As Short
		Dim Msg As String = ""
		On Error GoTo ErrorHandler
		
		'** Verifica se o usuário tem permissão para acessar a funcionalidade
        If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PR_EDITA, 0) Then
            Exit Sub
        End If

        '** Verifica os dados obrigatórios do formulário
        If Trim(txCodPlanoOrigem.Text) = "" Then
            Call MsgBox6("Informe o plano de contas origem!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
            cmdPLst(0).SetFocus()
            Exit Sub
        End If
        If Trim(txCodPlanoDestino.Text) = "" Then
            Call MsgBox6("Informe o plano de contas destino!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
            txCodPlanoDestino.SetFocus()
            Exit Sub
        End If
        If Trim(txDenomPlanoDestino.Text) = "" Then
            Call MsgBox6("Informe a denominação do plano de contas destino!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
            txDenomPlanoDestino.SetFocus()
            Exit Sub
        End If
        If Trim(txCodPlanoOrigem.Text) = Trim(txCodPlanoDestino.Text) Then
            Call MsgBox6("O plano de contas destino deve ser diferente do plano origem!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
            txDenomPlanoDestino.SetFocus()
            Exit Sub
        End If
        '** Verifica se o plano de contas destino já existe
        With oTpPlano
            .CodEmpresa = CR77Lib.P_EmpPlnContbl
            .CodPlanoContas = txCodPlanoDestino.Text
            .TotalSet = False
            .MontaSet()
            If .Retorno = 0 Then
                Call MsgBox6("O plano de contas destino já existe, defina outro!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
                txDenomPlanoDestino.SetFocus()
                Exit Sub
            End If
        End With

        If Trim(txCodGrupoOrigem.Text) = "" Then
            Call MsgBox6("IInforme o grupo de rubricas origem!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
            cmdPLst(1).SetFocus()
            Exit Sub
        End If
        ' A blank destination group asks whether the group stays the same. Yes skips the group
        ' checks below, and No demands a code.
        If Trim(txCodGrupoDestino.Text) = "" Then
            Msg = "O grupo de rubricas contábeis permanecerá o mesmo?"
            Resp = MsgBox6(Msg, Microsoft.VisualBasic.MsgBoxStyle.YesNo Or Microsoft.VisualBasic.MsgBoxStyle.Information, "Crítica")
            If Resp = MsgBoxResult.Yes Then
                If Trim(txDenomGrupoDestino.Text) <> "" Then
                    Call MsgBox6("Informações de destino não podem ser informadas neste caso!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
                    txDenomGrupoDestino.SetFocus()
                    Exit Sub
                Else
                    GoTo DefinicaoDupcPlano
                End If
            Else
                Call MsgBox6("Informe o grupo de rubricas destino!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
                txCodGrupoDestino.SetFocus()
                Exit Sub
            End If
        End If
        ' Rejects non-numeric codes and a literal "0". A numeric value outside the Short range
        ' still fails in CShort below and goes to ErrorHandler.
        If Not IsNumeric6(txCodGrupoDestino.Text) Or Trim(txCodGrupoDestino.Text) = "0" Then
            Resp = CR77Lib.oErr.CR_Msg(126, vbCritical, "Crítica")
            txCodGrupoDestino.SetFocus()
            Exit Sub
        End If
        If Trim(txDenomGrupoDestino.Text) = "" Then
            Call MsgBox6("Informe a denominação do grupo de rubricas destino!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
            txDenomGrupoDestino.SetFocus()
            Exit Sub
        End If
        If Trim(txCodGrupoOrigem.Text) = Trim(txCodGrupoDestino.Text) Then
            Call MsgBox6("O grupo de rubricas destino deve ser diferente do grupo origem!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
            txDenomPlanoDestino.SetFocus()
            Exit Sub
        End If
        '** Verifica se o grupo de rubricas destino já existe
        With oGrupo
            .CodEmpresa = CR77Lib.P_EmpRubrica
            .CodGrupo = CShort(txCodGrupoDestino.Text)
            .TotalSet = False
            .MontaSet()
            ' As with the plan, a found row means the destination group code is already taken.
            If .Retorno = 0 Then
                Call MsgBox6("O grupo de rubricas destino já existe, defina outro!", Microsoft.VisualBasic.MsgBoxStyle.Information, "Critica")
                txCodGrupoDestino.SetFocus()
                Exit Sub
            End If
        End With
' A Yes answer to the "same group" question jumps here, so no group checks run when the destination
' group code is blank. Yes only adds a check that no destination group denomination was typed.
DefinicaoDupcPlano:

        '** Envia mensagem para o usuário verificar os dados informados antes de confirmar a duplica
        If CR77Lib.oErr.CR_ExibeErros(12, "", vbQuestion + vbYesNo + vbDefaultButton2, "Confirmação Operação", 1) = MsgBoxResult.No Then
            Exit Sub
        End If
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        '** DUPLICAÇÃO DO PLANO DE CONTAS
        With oTpPlano
            .CodEmpresa = CR77Lib.P_EmpPlnContbl
            .CodPlanoContas = txCodPlanoOrigem.Text
            .TotalSet = False
            .MontaSet()
            If .Retorno = 0 Then
                .CodPlanoContas = txCodPlanoDestino.Text
                .Denominacao = txDenomPlanoDestino.Text
                .Salva(1)
            End If
        End With

        '** DUPLICAÇÃO CONTAS ESTRUTURADAS
        With oCtaEstr
            .CodEmpresa = CR77Lib.P_EmpPlnContbl
            .CodPlanoContas = txCodPlanoOrigem.Text
            .TotalSet = True
            .MontaSet()
            Do While .Retorno = 0
                .CodPlanoContas = txCodPlanoDestino.Text
                .Salva(1)

                '** DUPLICAÇÃO DAS CONTAS CONTÁBEIS
                With oCtaCtbl
                    .CodEmpresa = CR77Lib.P_EmpPlnContbl
                    ' The inner loop leaves CodPlanoContas set to the destination. It must be
                    ' reset to the source on each outer pass, or the next MontaSetEspecial would
                    ' search the new plan.
                    .CodPlanoContas = txCodPlanoOrigem.Text
                    .CodContaEstrutMestra = oCtaEstr.CodContaEstrutMestra
                    .TotalSet = True
                    .MontaSetEspecial()
                    Do While .Retorno = 0
                        .CodPlanoContas = txCodPlanoDestino.Text
                        .Salva(1)
                        .LeProximo()
                        DoEvents6()
                    Loop
                End With

                .LeProximo()
                DoEvents6()
            Loop
        End With

        '** DUPLICAÇÃO RELACIONAMENTO GRUPOS CONTÁBEIS
        With oGrpCtbl
            .CodEmpresa = CR77Lib.P_EmpRubrica
            .CstCodEmpresa = CR77Lib.P_EmpPlnContbl
            ' Val is used here, so a non-numeric source group code becomes 0 instead of raising.
            .CodGrupo = CShort(Val(txCodGrupoOrigem.Text))
            .CodPlanoContas = txCodPlanoOrigem.Text
            .TotalSet = True
            .MontaSet()
            Do While .Retorno = 0
                .CodPlanoContas = txCodPlanoDestino.Text
                If txCodGrupoDestino.Text <> "" Then
                    'Se informado o CODGRUPODESTINO, garanto que a duplicação do relacionamento vai ser feita com o cod grupo destino.
                    .CodGrupo = CShort(txCodGrupoDestino.Text)
                End If
                .Salva(1)
                .LeProximo()
                DoEvents6()
            Loop
        End With
        ' With no destination group the copy ends after the links. The group, groupings and
        ' grouping links stay shared with the source.
        If txCodGrupoDestino.Text = "" Then
            '** Mostra os Planos de Contas no Grid
            Call sMostraGrid()
            GoTo ExitExecucao
        End If
        '** DUPLICAÇÃO DOS GRUPOS DE RUBRICAS
        With oGrupo
            .CodEmpresa = CR77Lib.P_EmpRubrica
            .CodGrupo = CShort(txCodGrupoOrigem.Text)
            .TotalSet = False
            .MontaSet()
            If .Retorno = 0 Then
                .CodGrupo = CShort(txCodGrupoDestino.Text)
                .Denominacao = txDenomGrupoDestino.Text
                .Salva(1)
            End If
        End With

        '** DUPLICAÇÃO DOS GRUPAMENTOS DE RUBRICAS
        With oGrupam
            .CodEmpresa = CR77Lib.P_EmpRubrica
            .CodGrupo = CShort(txCodGrupoOrigem.Text)
            .TotalSet = True
            .MontaSet()
            Do While .Retorno = 0
                .CodGrupo = CShort(txCodGrupoDestino.Text)
                .Salva(1)
                .LeProximo()
                DoEvents6()
            Loop
        End With

        '** DUPLICAÇÃO DAS LAÇADAS DO GRUPAMENTO DE RUBRICAS
        With oGrpRub
            .CodEmpresa = CR77Lib.P_EmpRubrica
            .CodGrupo = CShort(txCodGrupoOrigem.Text)
            .MontaSetEspecial()
            Do While .Retorno = 0
                .CodGrupo = CShort(txCodGrupoDestino.Text)
                .Salva()
                .LeProximo()
                DoEvents6()
            Loop
        End With
        '** Mostra os Planos de Contas no Grid
        Call sMostraGrid()
' Normal end and the jump target when no group is copied: hides any status message and restores
' the pointer.
ExitExecucao:
        Call CR77Lib.oErr.CR_HideStaticMsg("")
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub
ErrorHandler:
        ' CR_TrataErros decides the outcome. A result of 5 resumes at the statement after the
        ' failing one, so the copy goes on; any other result ends the method with the pointer
        ' restored.
        Resp = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Duplicação Plano")
        If Resp = 5 Then
            Resume Next
        End If
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
	End Sub
	
	'** Controla as Picklist
    Private Sub cmdPlst_Click(ByRef Index As Short)
        '**Abre a Picklist p/ seleção do código da Rubrica Contábil

        Dim lsCmd As String
        ' Opens the shared picklist PL1 for index 0 (source plan) or 1 (source group). PL1.Indice
        ' lets PL1_Change know which fields to fill.
        lsCmd = ""

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        PL1.DBClasse = CR77LibLogin.HSIS.BDClasse
        PL1.DBConexao = CR77LibLogin.HSIS.BDConexao
        PL1.Tipo = CRPLst80.crEnumTipoPickList.PL_COD_ALFA
        PL1.Indice = Index
        Select Case Index
            Case 0
                PL1.Titulo = "Tipos de Plano de Contas"
                PL1.Campo1 = "tplCodPlanoContas"
                PL1.Campo2 = "tplDenominacao"
                ' Single quotes in the company code are doubled so they stay inside the SQL
                ' literal. The filter also lists only plans whose enabled and permanent flags are
                ' 0 or null.
                lsCmd = "TIPO_PLANO WHERE tplCodEmpresa='" & Replace(CStr(CR77Lib.P_EmpPlnContbl), "'", "''") & "'"
                lsCmd = lsCmd & " AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
                lsCmd = lsCmd & " AND (tplPlanoPermanente = 0 OR tplPlanoPermanente Is Null)"
                PL1.Sql = lsCmd
                PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
                PL1.SqlOrdAlfa = "ORDER BY tplDenominacao ASC"
            Case 1
                PL1.Titulo = "Grupos de Rubricas"
                PL1.Campo1 = "grpCodGrupo"
                PL1.Campo2 = "grpDenominacao"
                ' Groups are filtered by the rubric company, not the plan company.
                PL1.Sql = "GRUPO WHERE grpCodEmpresa='" & Replace(CStr(CR77Lib.P_EmpRubrica), "'", "''") & "'"
                PL1.SqlOrdCod = "ORDER BY grpCodGrupo ASC"
                PL1.SqlOrdAlfa = "ORDER BY grpDenominacao ASC"
        End Select
        ' Ativa opens the list; the chosen code and denomination come back through PL1_Change.
        PL1.Ativa()
    End Sub
	
	'** INICIALIZAÇÕES DO GRID,FORMULÁRIO E CLASSES
    Private Sub Form_Load() Handles MyBase.Load

        'Pede o help dessa aplicação
        Call CR77Lib.setaHelpContextID(Me)

        Me.Icon = CR77LibView.FMDI.Icon
        '** Guarda as permissões do usuário para esse Form
        lsUsrPrivInd = CTLib.PE_Priv.PlConta
        ' The report manager is built and sized to this form's caption.
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        Call CR77LibRelats.CR_s77SetRPreviewDim(Report1, Caption)

        '** Inicializações
        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        Call CRTBAR1.CR_SetBarra("1222201")

        '** Inicializa classe TIPO PLANO
        With oTpPlano
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With

        With oGrupo
            .BDConexao = CR77LibLogin.HSIS.BDConexao
            .BDClasse = CR77LibLogin.HSIS.BDClasse
        End With

        '** Inicializa classe Contas Estr
        With oCtaEstr
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With

        '** Inicializa classe CTas Ctbl
        With oCtaCtbl
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With

        '** Inicializa classe Grupos Contábil (Vide arquivo CT77GrupoContabil.cls)
        With oGrpCtbl
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With

        '** Inicializa classe Grupamentos
        With oGrupam
            ' Only the connection is set for the grouping object; the others also get the database
            ' class.
            .BD = CR77LibLogin.HSIS.BDConexao
        End With

        '** Inicializa classe LAÇADAS GRUPAMENTOS DE RUBRICAS (Vide arquivo CT77GrupamRubrica.cls)
        With oGrpRub
            .BDConexao = CR77LibLogin.HSIS.BDConexao
            .BDClasse = CR77LibLogin.HSIS.BDClasse
        End With

        lbDenomlPlanoOrigem.Caption = ""
        lblDenomGrupoOrigem.Caption = ""

        SSTab1.Tab = 0
        Me.Left = 45
        Me.Top = 45
        '** Monta o grid dos Planos de Contas
        grCot.Cols = 4
        ' Initial row count fits the grid height at 230 units per row. For example, a height of
        ' 2300 gives 10 rows; sMostraGrid adds more as needed.
        grCot.Rows = CInt(grCot.Height / 230)
        grCot.FixedAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
        grCot.FixedAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
        grCot.FixedAlignment(2) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
        ' Only the first three widths are set; column 3 keeps its default width.
        grCot.ColWidth(0) = 1250 'Código
        grCot.ColWidth(1) = 4060 'Denominação
        grCot.ColWidth(2) = 1360 'Plano
        grCot.Row = 0
        grCot.Col = 0
        grCot.Text = "Código"
        grCot.Col = 1
        grCot.Text = "Denominação"
        grCot.Col = 2
        grCot.Text = "Plano"
        grCot.Col = 3
        grCot.Text = "Habilitado"
        Call sMostraGrid()
    End Sub
	
	'** FINALIZAÇÕES DO FORM
	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
		
		' Shows the hourglass and restores the default pointer; errors here are ignored by On
		' Error Resume Next.
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
		
        On Error Resume Next
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		
	End Sub
	
	'** Mostra os dados do Item selecionado no grid (viaCLICK)
	Private Sub grCot_Click() Handles grCot.Click
		
		' Reads column 0 of the clicked row. A blank code means an empty row, so the click acts as
		' the toolbar's new button.
		With grCot
			.Col = 0
			If Trim(.Text) = "" Then
				Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_NOVO)
			Else
				lfLoading = True
				txCodTpPlano.Text = .Text
				' The checkbox reset happens under lfLoading, so chkHabilitado_Click does not
				' override the toolbar state set next.
				chkHabilitado.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
				Call CRTBAR1.CR_SetBarra("2112101")
				' Extends the selection to the last column so the whole row shows as selected.
				.ColSel = .Cols - 1
				lfLoading = False
			End If
		End With
		
	End Sub
	
	Private Sub grCot_DblClick() Handles grCot.DblClick
		
		With grCot
			.Col = 0
			' Same blank-row rule as a single click. A filled row loads the code and then acts as
			' the toolbar's edit button.
			If Trim(.Text) = "" Then
				Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_NOVO)
			Else
				lfLoading = True
				txCodTpPlano.Text = .Text
				.ColSel = .Cols - 1
				Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_EDITAR)
				lfLoading = False
			End If
			
		End With
		
	End Sub
	
	'** Monta o Grid com os tipos de plano de contas
	Private Sub sMostraGrid()
		
		' Row counter that starts at 1 because row 0 holds the headers.
		Dim liCnt As Short
		Dim loSet As o77TipoPlanoContabil
		
		On Error GoTo ErrorHandler
		
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
		
		'** Limpa o grid
        Call CRObsoletas.CR_sLimpaGrid(grCot)
		
		' A separate record object, so a record loaded from a click during the fill leaves this set alone.
		loSet = New o77TipoPlanoContabil
		loSet.BD = CR77LibLogin.HSIS.BDConexao
		loSet.TipoBanco = CR77LibLogin.HSIS.BDClasse
		
		With loSet
			.CodEmpresa = CR77Lib.P_EmpPlnContbl
			.TotalSet = True
			.MontaSet()
			
			liCnt = 1
			Do While .Retorno = 0
				
				grCot.Row = liCnt
				grCot.Col = 0
				grCot.ColAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
				grCot.Text = .CodPlanoContas
				
				grCot.Col = 1
				grCot.ColAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
				grCot.Text = .Denominacao
				
				grCot.Col = 2
				grCot.ColAlignment(2) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterTop
				' Display rule: PlanoPermanente 0 is shown as Permanente and any other value as
				' Trabalho.
				If .PlanoPermanente = 0 Then
					grCot.Text = "Permanente"
				Else
					grCot.Text = "Trabalho"
				End If
				
				grCot.Col = 3
				grCot.ColAlignment(3) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterTop
				' Habilitado 1 is shown as Não and any other value as Sim. The picklist's filter
				' on 0 or null therefore lists only plans shown as Sim.
				If .Habilitado = 1 Then
					grCot.Text = "Não"
				Else
					grCot.Text = "Sim"
				End If
				
				liCnt = liCnt + 1
				
				' Grows the grid one row ahead of the counter. With 10 rows, after the ninth
				' record liCnt is 10, which is more than 9, so Rows becomes 11.
				If liCnt > grCot.Rows - 1 Then
					grCot.Rows = liCnt + 1
				End If
				.LeProximo()
				DoEvents6()
			Loop 
		End With
		loSet.Dispose()
		
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		
		Exit Sub
ErrorHandler: 
		Dim lResp As Short
        ' Read errors stop the fill and are shown; rows filled so far stay in the grid.
        lResp = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbOKOnly, "Exibição da Tela", 0)
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
	End Sub
	
	'** BuscaDados
	Private Sub sBuscaDados()
		
		On Error GoTo ErrorHandler
		
		' Loads the plan whose code is in txCodTpPlano. If none is found, the edit fields keep
		' their previous contents.
		With oTpPlano
			.CodEmpresa = CR77Lib.P_EmpPlnContbl
			.CodPlanoContas = txCodTpPlano.Text
			.TotalSet = False
			.MontaSet()
			If .Retorno = 0 Then
				lfLoading = True
				txDenominacao.Text = .Denominacao
				' The stored value picks the option button by index, so only 0 or 1 select a
				' button. Any other value raises and is shown by ErrorHandler.
				opPlanoPermanente(.PlanoPermanente).Value = True
				' Habilitado 0 or 1 maps straight to unchecked or checked.
				chkHabilitado.Value = CType(.Habilitado, VBLibrary.VBRUN.CheckBoxConstants)
			End If
		End With
		
ExitBusca: 
		
		' Reached on success and, through Resume ExitBusca, on error, so lfLoading is always
		' cleared here.
		lfLoading = False
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
ErrorHandler: 
        Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbOKOnly, "Busca Dados", 0)
		Resume ExitBusca
	End Sub
	
	'** Só mostra a CRToolBar
	Private Sub opPlanoPermanente_Click(ByRef Index As Short)
		
		' Like the checkbox, only a user's choice changes the toolbar.
		If Not lfLoading Then
			Call CRTBAR1.CR_SetBarra("2111101")
		End If
		
	End Sub
	
	Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        ' Select Case False matches Case Status only when Status is False, and then clears the
        ' target fields. The second Select below runs for either status and copies Retorno1 and
        ' Retorno2.
        Select Case False
            Case Status
                Select Case Indice
                    Case 0
                        txCodPlanoOrigem.Text = ""
                        lbDenomlPlanoOrigem.Caption = ""
                    Case 1
                        txCodGrupoOrigem.Text = ""
                        lblDenomGrupoOrigem.Caption = ""
                End Select
        End Select

        Select Case Indice
            Case 0
                txCodPlanoOrigem.Text = PL1.Retorno1
                lbDenomlPlanoOrigem.Caption = PL1.Retorno2
            Case 1
                txCodGrupoOrigem.Text = PL1.Retorno1
                lblDenomGrupoOrigem.Caption = PL1.Retorno2
        End Select

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub
	
    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        '**Esta rotina trata os erros que porventura venham a ocorrer.
        Call CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub
	
    Private Sub txDenominacao_Change() Handles txDenominacao.Change
        ' Typing in the denomination changes the toolbar; text set by code under lfLoading does
        ' not.
        If Not lfLoading Then
            Call CRTBAR1.CR_SetBarra("2111101")
        End If
    End Sub
	'** Trata os botões da CRToolBar (ligado no New por AddHandler)
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button)
		On Error GoTo ErrorHandler
		Select Case button.Key
			Case "SAI"
				' Leaves at once so the pointer reset at ExitClicado is not reached.
				Unload6(Me)
				Exit Sub
			Case "INCLUI"
				' Inclusion clears the fields under lfLoading, selects option 0 and enables the
				' code box, which stays locked in edit mode.
				If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PRIV_INCLUI, 0) Then Exit Sub
				SSTab1.Tab = 0
				lfLoading = True
				txCodTpPlano.Text = ""
				txDenominacao.Text = ""
				opPlanoPermanente(0).Value = True
				chkHabilitado.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
				lfLoading = False
				frEdicao.Enabled = True
				frEdicao.Caption = "Inclusão"
				liModoEdicao = 1
				txCodTpPlano.Enabled = True
				txCodTpPlano.SetFocus()
				Call CRTBAR1.CR_SetBarra("2222102")
			Case "EDITA"
				If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PR_EDITA, 0) Then Exit Sub
				SSTab1.Tab = 0
				' Loads the stored values before the fields are unlocked. The code box is disabled
				' so an edit cannot change the key.
				Call sBuscaDados()
				frEdicao.Enabled = True
				frEdicao.Caption = "Edição"
				liModoEdicao = 0
				txCodTpPlano.Enabled = False
				Call CRTBAR1.CR_SetBarra("2222101")
			Case "EXCLUI"
				If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivExclui, 0) Then Exit Sub
				' Confirmation whose default is No; only Yes deletes.
				If CR77Lib.oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = vbYes Then
					MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
					'** Exclui o plano com suas contas estruturadas, contas contábeis e grupamentos
					With oTpPlano
						.CodEmpresa = CR77Lib.P_EmpPlnContbl
						.CodPlanoContas = txCodTpPlano.Text
						.Exclui()
						' On success the deletion is audited, then a simulated cancel resets the
						' form and refreshes the grid through CANCELA.
						If .Retorno = 0 Then
							Call CR77Lib.oAudit.CR_Registra("Plano de Contas/Exclui:" & txCodTpPlano.Text)
							Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
						End If
					End With
				End If
			Case "SALVA"
				' Code and denomination are required before any write; message numbers 13 and 14
				' explain which one is missing.
				If Trim(txCodTpPlano.Text) = "" Then
					Call CR77Lib.oErr.CR_Msg(13, vbInformation, "Crítica")
					txCodTpPlano.SetFocus()
					Exit Sub
				End If
				If Trim(txDenominacao.Text) = "" Then
					Call CR77Lib.oErr.CR_Msg(14, vbInformation, "Crítica")
					txDenominacao.SetFocus()
					Exit Sub
				End If
				MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
				With oTpPlano
					.CodEmpresa = CR77Lib.P_EmpPlnContbl
					.CodPlanoContas = txCodTpPlano.Text
					.Denominacao = txDenominacao.Text
					' A new plan starts with an empty reserve; an edited one keeps what sBuscaDados read.
					If liModoEdicao = 1 Then .Reserva = ""
					' The selected option index becomes the stored value, matching how sBuscaDados
					' picks the button back.
					.PlanoPermanente = IIf(opPlanoPermanente(1).Value, 1, 0)
					.Habilitado = chkHabilitado.Value
					' liModoEdicao 1 inserts and 0 updates; Retorno 15 or 45 is shown as its message.
					.Salva(liModoEdicao)
					' Retorno above 2 is shown as a message with that number, and 0 is audited and
					' followed by a cancel. A Retorno of 1 or 2 shows nothing and leaves the form
					' in edit mode.
					If .Retorno > 2 Then
						Call CR77Lib.oErr.CR_Msg(.Retorno, vbCritical, "Atualização")
					ElseIf .Retorno = 0 Then
						Call CR77Lib.oAudit.CR_Registra("Plano de Contas/" & IIf(liModoEdicao = 1, "Inclui:", "Edita:") & txCodTpPlano.Text)
						Call CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
					End If
				End With
			Case "CANCELA"
				' Returns the form to browse mode: empties and locks the edit fields, resets the
				' toolbar and reloads the grid from the database.
				liModoEdicao = 0
				lfLoading = True
				txCodTpPlano.Text = ""
				txDenominacao.Text = ""
				chkHabilitado.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
				lfLoading = False
				frEdicao.Caption = "..."
				frEdicao.Enabled = False
				txCodTpPlano.Enabled = False
				Call CRTBAR1.CR_SetBarra("1222201")
				Call sMostraGrid()
		End Select
ExitClicado:
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Sub
ErrorHandler:
		Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
		' Every error is shown and then resumes at ExitClicado, so the pointer always returns to
		' default.
		Resume ExitClicado
	End Sub
End Class
