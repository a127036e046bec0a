' Maintains the rows that link a rubric group and a chart-of-accounts plan to sub-groups, master
' accounts, percentages and a result-centre value. The user first picks a plan and then a group
' through PL1, and that choice runs cmdMostra_click. The toolbar handler CRTBAR1_Clicado then
' drives include, edit, delete, save, cancel and print through the shared record object oGrpCtbl.
' sMostraGrid fills the list grid, and sBuscaDados loads one row into the edit tab; the flags
' liModoEdicao and lfLoading carry state between these steps. On closing, Form_QueryUnload lets
' the form unload only when the percentages in each run of rows sharing a sub-group and nature add
' up to exactly 100.
Option Explicit On
Option Strict Off

Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Imports VBLibrary.VBRUN.MousePointerConstants
Imports CRToolBar80
Imports CRPLst80
Imports CRSegMgr80

Partial Friend Class f77GrupoContabil
	Inherits VB6Form
	''' <summary>
	''' Shared record object used by save, delete, the edit load and the close-time check; each
	''' caller sets the key properties it needs right before calling MontaSet, Salva or Exclui.
	''' </summary>
	Private oGrpCtbl As New o77GrupoContabil
	
	''' <summary>
	''' Output arguments of CR_fGetMascEdicao in Form_Load, which receive the edit format and mask
	''' it returns for code 16.
	''' </summary>
	Private CtaEstrformat As String = ""
	Private CtaEstrmask As String = ""
	
	
	' Variável de Privilégios (Nível de Acesso do Usuário)
	Dim lsUsrPrivInd As String = ""
	
	''' <summary>
	''' Set to 1 by INCLUI and to 0 by EDITA, and passed unchanged to Salva.
	''' </summary>
	Private liModoEdicao As Short
    ''' <summary>
    ''' True while code fills the edit fields, so the Change handlers leave the toolbar state alone
    ''' during programmatic fills.
    ''' </summary>
    Private lfLoading As Boolean

    Public cmdPList As VB6ControlArray(Of VB6CommandButton)
    ''' <summary>
    ''' Note the order: index 0 of cmdPLst is cmdPLst_001 and index 1 is cmdPLst_000, and the index
    ''' is what selects the picklist in cmdPlst_Click.
    ''' </summary>
    Public cmdPLst As VB6ControlArray(Of VB6CommandButton)

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        cmdPList = New VB6ControlArray(Of VB6CommandButton)(New VB6CommandButton() {cmdPList_000, cmdPList_001})
        cmdPLst = New VB6ControlArray(Of VB6CommandButton)(New VB6CommandButton() {cmdPLst_001, cmdPLst_000})
        MyBase.ObjectIsInitializing = False
    End Sub

    ''' <summary>
    ''' Writes the six column titles into fixed row 0. It is called after every grCot.Clear because
    ''' Clear wipes the header text along with the data.
    ''' </summary>
    Private Sub sMontaCabec()

        With grCot
            .Row = 0
            .Col = 0
            .Text = "#"

            .Col = 1
            .Text = "Nome do Sub-Grupo"

            .Col = 2
            .Text = "Conta Mestra"

            .Col = 3
            .Text = "Denominação"

            .Col = 4
            .Text = "Perc."

            .Col = 5
            .Text = "Centro Resultado"

        End With
    End Sub
	
	
	''' <summary>
	''' Clears the edit-tab fields with lfLoading raised, so the blanking does not fire the toolbar
	''' change state from the Change handlers.
	''' </summary>
	Private Sub sLimpaTela()

        lfLoading = True

        With Me
            .txSubGrupo.Text = ""
            .txContaMestra.Text = ""
            .txDenomContaMestra.Text = ""
            .txPercentual.Text = ""
            .txCentroResultado.Text = ""
            .txDenomSubGrupo.Text = ""
        End With

        lfLoading = False

    End Sub
	
	''' <summary>
	''' Both the plan and the group must be chosen before the list is shown. On a missing one it
	''' shows message 13 and focuses the picker button for that field, then returns without
	''' querying.
	''' </summary>
	Private Sub cmdMostra_click() Handles cmdMostra.Click
        Dim iRetorno As Short

        If Trim(txCodPlanoContas.Text) = "" Then
            iRetorno = CR77Lib.oErr.CR_Msg(13, vbCritical, "Crítica")
            cmdPLst(0).SetFocus()
            Exit Sub
        End If

        If Trim(txCodGrupo.Text) = "" Then
            iRetorno = CR77Lib.oErr.CR_Msg(13, vbCritical, "Crítica")
            cmdPLst(1).SetFocus()
            Exit Sub
        End If

        ' Presses the query toolbar button in code rather than calling the grid fill directly.
        CRTBAR1.CR_ClicaBotao(crEnumTBBotoes.tbbConsulta)

        Me.SSTab1.Enabled = True
    End Sub
    
	''' <summary>
	''' Configures PL2 for the edit-tab lookups: index 0 lists sub-groups of the current group and
	''' index 1 lists master accounts of the current plan. The choice comes back through PL2_Change
	''' with the same index.
	''' </summary>
	Private Sub cmdPList_Click(ByRef Index As Short)
        
        Dim sSQL As String = ""

        Me.MousePointer = vbHourglass

        With PL2
            .Tipo = crEnumTipoPickList.plSemDefinicao
            .Indice = Index

            Select Case Index
                Case 0
                    .Titulo = "Sub-Grupos"
                    .Campo1 = "gsgCodSubGrupo"
                    .Campo2 = "gsgDenomGrupamento"
                    ' CLng(Val()) turns the group text into a number before it enters the SQL, so
                    ' "12abc" becomes 12 and an empty field becomes 0. The company code has its
                    ' quotes doubled.
                    .Sql = "GRUPAMENTO WHERE gsgCodEmpresa='" & Replace(P_EmpRubrica, "'", "''") & "' AND gsgCodGrupo=" & CStr(CLng(Val(txCodGrupo.Text)))
                    .SqlOrdCod = "ORDER BY gsgCodSubGrupo ASC"
                    .SqlOrdAlfa = "ORDER BY gsgDenomGrupamento ASC"

                Case 1
                    .Titulo = "Contas Mestras"
                    .Campo1 = "cstCodContaEstrutMestra"
                    .Campo2 = "cstDenominacao"

                    sSQL = "CONTA_ESTRUTURA WHERE cstCodEmpresa='" & Replace(P_EmpPlnContbl, "'", "''") & "'"
                    ' The plan code is typed text, so its single quotes are doubled before being
                    ' placed inside the SQL literal.
                    sSQL = sSQL & " AND cstCodPlanoContas='" & Replace(txCodPlanoContas.Text, "'", "''") & "'"
                    .Sql = sSQL
                    .SqlOrdCod = "ORDER BY cstCodContaEstrutMestra ASC"
                    .SqlOrdAlfa = "ORDER BY cstDenominacao ASC"


            End Select

            .Ativa()
        End With

    End Sub

	
	
	''' <summary>
	''' Resets the grid and toolbar before a new header selection, so rows from the previous plan
	''' and group are not left showing. It then opens PL1: index 0 lists plans and index 1 lists
	''' rubric groups.
	''' </summary>
	Private Sub cmdPlst_Click(ByRef Index As Short)

        Me.MousePointer = vbHourglass
        CRObsoletas.CR_sLimpaGrid(grCot)
        CRTBAR1.CR_ClicaBotao(crEnumTBBotoes.tbbConsulta)
        CRTBAR1.CR_SetBarra("2222202")

        grCot.Clear()

        sMontaCabec()

        With PL1
            .Tipo = crEnumTipoPickList.plSemDefinicao
            .Indice = Index

            Select Case Index

                Case 0
                    .Titulo = "Tipos de Plano de Contas"
                    .Campo1 = "tplCodPlanoContas"
                    .Campo2 = "tplDenominacao"
                    ' Only plans whose tplHabilitado is 0 or null are offered.
                    .Sql = "TIPO_PLANO WHERE tplCodEmpresa='" & Replace(P_EmpPlnContbl, "'", "''") & "' AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
                    .SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"

                Case 1
                    .Titulo = "Grupos de Rubricas"
                    .Campo1 = "grpCodGrupo"
                    .Campo2 = "grpDenominacao"
                    .Sql = "GRUPO WHERE grpCodEmpresa='" & Replace(P_EmpRubrica, "'", "''") & "'"
                    .SqlOrdCod = "ORDER BY grpCodGrupo ASC"

            End Select

            .Ativa()
        End With

    End Sub
	
	''' <summary>
	''' Dispatches on the toolbar button key. The handler shows the error and then uses Resume Next,
	''' so a failing statement is skipped and the rest of that case still runs.
	''' </summary>
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
		On Error GoTo Erro_CRTBAR1_Clicado
        Dim iRetorno As Short
        Select Case button.Key

            Case "SAI"
                VB6Methods.Unload6(Me)
                Exit Sub

            Case "INCLUI"

                ' Each data-changing action first checks the user's privilege string, loaded in
                ' Form_Load, and stops silently when the check fails.
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, crEnumPrivilegios.Inclui, 0) Then
                    Exit Sub
                End If

                Me.SSTab1.Tab = 1
                Me.SSTab1.TabEnabled(1) = True
                Me.SSTab1.TabCaption(1) = "Inclusão"

                sLimpaTela()

                liModoEdicao = 1

                ' The picker buttons are re-enabled here because sBuscaDados disables them while
                ' editing, which keeps the key fields fixed during an edit.
                cmdPList(0).Enabled = True
                cmdPList(1).Enabled = True
                cmdPList(0).SetFocus()

                CRTBAR1.CR_SetBarra("2222102")

            Case "EDITA"

                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, crEnumPrivilegios.crPrivAltera, 0) Then
                    Exit Sub
                End If

                Me.SSTab1.Tab = 1
                Me.SSTab1.TabEnabled(1) = True
                Me.SSTab1.TabCaption(1) = "Edicao"

                ' For editing, the key fields must already hold the values copied from the grid by
                ' grCot_Click or grCot_DblClick.
                liModoEdicao = 0

                Call sBuscaDados()

                CRTBAR1.CR_SetBarra("2222102")

            Case "EXCLUI"

                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, crEnumPrivilegios.Exclui, 0) Then
                    Exit Sub
                End If

                ' Confirmation with No as the default button; answering No does nothing.
                iRetorno = oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão")

                Select Case iRetorno
                    Case vbYes

                        ' The delete key comes from the text fields, which a grid click filled.
                        With oGrpCtbl
                            .CodEmpresa = P_EmpRubrica
                            .CodGrupo = Val(txCodGrupo.Text)
                            .CodPlanoContas = txCodPlanoContas.Text
                            .CodSubGrupo = txSubGrupo.Text
                            .CodContaEstrutMestra = txContaMestra.Text
                            .Exclui()

                            ' Only on a zero return is the deletion audited and the list refreshed
                            ' through the query button.
                            If .Retorno = 0 Then
                                oAudit.CR_Registra("Contabilização da Rubricas/Exclui:" & txCodGrupo.Text & "-" & txCodPlanoContas.Text & "-" & txSubGrupo.Text)
                                CRTBAR1.CR_ClicaBotao(crEnumTBBotoes.tbbConsulta)
                            End If

                        End With
                    Case vbNo

                End Select
            Case "SALVA"
                ' The denominations are filled only by successful lookups, so an empty one means
                ' the sub-group or master account was never confirmed.
                If Trim(txDenomSubGrupo.Text) = "" Then
                    iRetorno = oErr.CR_Msg(24, vbCritical, "Crítica")
                    cmdPList(0).SetFocus()
                    Exit Sub
                End If

                If Trim(txDenomContaMestra.Text) = "" Then
                    iRetorno = oErr.CR_Msg(24, vbCritical, "Crítica")
                    cmdPList(1).SetFocus()
                    Exit Sub
                End If

                ' A blank percentage becomes 0 here and is then turned into 100.00 below, so a
                ' blank or zero field saves as 100.00. Text such as "abc" is rejected with message
                ' 24.
                If Trim(txPercentual.Text) = "" Then
                    txPercentual.Text = 0
                End If

                If Not IsNumeric(Trim(txPercentual.Text)) Then
                    iRetorno = oErr.CR_Msg(24, vbCritical, "Crítica")
                    txPercentual.SetFocus()
                    Exit Sub
                End If

                If CDbl(Trim(txPercentual.Text)) = 0 Then
                    txPercentual.Text = Format(100, "##0.00")
                End If

                With oGrpCtbl
                    .CodEmpresa = P_EmpRubrica
                    .CodGrupo = Val(txCodGrupo.Text)
                    .CodPlanoContas = txCodPlanoContas.Text
                    .CodSubGrupo = txSubGrupo.Text
                    .CodContaEstrutMestra = txContaMestra.Text
                    .Percentual = CDbl(txPercentual.Text)
                    .Reserva = txCentroResultado.Text
                    .Salva(liModoEdicao)

                    ' A return above 2 is shown as a message using that code. A return of 1 or 2
                    ' shows nothing, and 0 audits and refreshes.
                    If .Retorno > 2 Then
                        iRetorno = oErr.CR_Msg(.Retorno, vbCritical, "Atualização")
                    Else
                        If .Retorno = 0 Then
                            oAudit.CR_Registra("Contabilização da Rubricas/Inclui:" & txCodGrupo.Text & "-" & txCodPlanoContas.Text & "-" & txSubGrupo.Text)
                            CRTBAR1.CR_ClicaBotao(crEnumTBBotoes.tbbConsulta)
                        End If
                    End If

                End With

            ' Returns to the list tab, disables the edit tab and reloads the grid from the
            ' database.
            Case "CANCELA"
                Me.SSTab1.Tab = 0
                Me.SSTab1.TabEnabled(1) = False
                Me.SSTab1.TabCaption(1) = "..."
                sLimpaTela()
                sMostraGrid()
                CRTBAR1.CR_SetBarra("1222201")

            Case "IMPRIME"
                f77GrupoContabilImprime.Show(0, Nothing)

        End Select
        ' Runs after every case except SAI, so it also undoes the hourglass set by the picker
        ' routines.
        Me.MousePointer = vbDefault
        Exit Sub
		
Erro_CRTBAR1_Clicado: 
		Dim lErro As Integer
        lErro = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Next
	End Sub
	
	''' <summary>
	''' Connects both picklists and oGrpCtbl to the session database, sizes and aligns the grid, and
	''' loads the master-account edit mask.
	''' </summary>
	Private Sub Form_Load() Handles MyBase.Load

        CR77Lib.setaHelpContextID(Me)

        Me.Icon = FMDI.Icon
        lsUsrPrivInd = PE_Priv.ContabRubr
        Me.CrMsgAviso1.Inicializa()

        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("2222202")

        Me.SSTab1.Tab = 0

        Me.SSTab1.TabEnabled(1) = False

        PL1.DBClasse = CR77LibLogin.HSIS.BDClasse
        PL1.DBConexao = CR77LibLogin.HSIS.BDConexao
        PL2.DBClasse = CR77LibLogin.HSIS.BDClasse
        PL2.DBConexao = CR77LibLogin.HSIS.BDConexao

        oGrpCtbl.BD = CR77LibLogin.HSIS.BDConexao
        oGrpCtbl.TipoBanco = CR77LibLogin.HSIS.BDClasse

        Me.Left = 45
        Me.Top = 45

        grCot.Cols = 6
        ' The row count comes from the grid height divided by 230 with integer division, so a
        ' height of 4600 gives 20 rows. sMostraGrid adds rows beyond that as needed.
        grCot.Rows = grCot.Height() \ 230

        'Alinhamento do cabecalho
        grCot.FixedAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(3) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(4) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(5) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter

        CrMsgAviso1.Visible = True

        grCot.ColWidth(0) = 600
        grCot.ColWidth(1) = 2500
        grCot.ColWidth(2) = 2300
        grCot.ColWidth(3) = 2500
        grCot.ColWidth(4) = 750
        grCot.ColWidth(5) = 2000

        ' A positive return means no mask was found, which only shows a warning; loading
        ' continues.
        If oModObj.CR_fGetMascEdicao(16, "global", CtaEstrmask, CtaEstrformat) > 0 Then
            Call MsgBox("Não há máscara de edição para a Conta Contábil Mestra!", VB.MsgBoxStyle.Exclamation + VB.MsgBoxStyle.OKOnly, "Crítica")
        End If

    End Sub

	
	''' <summary>
	''' Blocks closing unless the percentages add to 100 for each run of consecutive rows with the
	''' same sub-group and nature. For example, rows (1,A,60),(1,A,40),(2,A,100) pass, but
	''' (1,A,60),(2,A,100) fail when row 2 starts, because 60 is not 100. Only adjacent rows are
	''' summed, so the check depends on the order MontaSet returns. The comparison with 100 is
	''' exact, so 33.33 three times (99.99) fails.
	''' </summary>
	Private Sub Form_QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short) Handles MyBase.QueryUnload

        Dim iRetorno As Short
        Dim Percentual As Double
        Dim cQualPlano, cNatureza As Object
        Dim iRepete As Short

        On Error GoTo TrataErro

        ' With no plan or group chosen there is nothing to check, so the form closes.
        If Trim(txCodPlanoContas.Text) = "" Or Trim(txCodGrupo.Text) = "" Then
            VB6Methods.Unload6(Me)
            Exit Sub
        End If

        With oGrpCtbl
            .CodEmpresa = P_EmpRubrica
            .CstCodEmpresa = P_EmpPlnContbl
            .CodGrupo = Val(txCodGrupo.Text)
            .CodPlanoContas = txCodPlanoContas.Text
            .TotalSet = True
            .MontaSet()
            ' An empty or failing set closes the form without any check.
            If .Retorno <> 0 Then
                VB6Methods.Unload6(Me)
                Exit Sub
            End If


            Percentual = 0
            cQualPlano = 0
            cNatureza = 0
            iRepete = 0
            Do While .Retorno = 0

                If iRepete = 0 Then
                    Percentual = .Percentual
                    cQualPlano = .CodSubGrupo
                    cNatureza = .Natureza
                    iRepete = 1
                Else
                    If .CodSubGrupo = cQualPlano And .Natureza = cNatureza Then
                        Percentual = Percentual + .Percentual
                    Else
                        If Percentual <> 100 Then
                            iRetorno = oErr.CR_Msg(268, vbInformation, "Crítica")
                            Cancel = True
                            Exit Sub
                        End If

                        Percentual = .Percentual
                        cQualPlano = .CodSubGrupo
                        cNatureza = .Natureza
                    End If
                End If

                Call .LeProximo()
                VB6Methods.DoEvents6()
            Loop

            ' The last run is checked after the loop, since the loop only checks a run when the
            ' next one begins.
            If Percentual <> 100 Then
                iRetorno = oErr.CR_Msg(268, vbInformation, "Crítica")
                Cancel = True
                Exit Sub
            Else
                VB6Methods.Unload6(Me)
                Exit Sub
            End If

        End With

        Exit Sub

TrataErro:
        ' Error 91 is treated as a cancelled operation and simply closes. Otherwise, a return of 4
        ' from CR_TrataErros retries the failing statement with Resume.
        If Err.Number = 91 Then
            'Desistencia...
            VB6Methods.Unload6(Me)
        Else
            Dim lCRErro As Integer
            lCRErro = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Atualização")
            If lCRErro = 4 Then Resume
            Me.MousePointer = vbDefault
            VB6Methods.Unload6(Me)
        End If

    End Sub
	
	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
		On Error Resume Next
		Me.MousePointer = vbHourglass
        Me.MousePointer = vbDefault
    End Sub
	
	''' <summary>
	''' Copies the sub-group from column 0 and the master account from column 2 of the clicked row,
	''' then selects the whole row; empty rows are ignored. SetBarra comes after the text
	''' assignments so it overrides the state set by their Change handlers.
	''' </summary>
	Private Sub grCot_Click() Handles grCot.Click

        With grCot
            .Col = 0

            If Trim(.Text) <> "" Then
                txSubGrupo.Text = .Text
                .Col = 2
                txContaMestra.Text = .Text

                CRTBAR1.CR_SetBarra("2112101")

                .Col = 0
                .ColSel = .Cols - 1
            End If
        End With

    End Sub

	Private Sub grCot_DblClick() Handles grCot.DblClick
		With grCot
			.Col = 0
			If Trim(.Text) <> "" Then
				txSubGrupo.Text = .Text
				.Col = 2
				txContaMestra.Text = .Text
				' Presses the edit toolbar button in code, which leads to the same edit path as a
				' click on that button.
				CRTBAR1.CR_ClicaBotao(crEnumTBBotoes.tbbEdicao)
				.Col = 0
				.ColSel = .Cols - 1
			End If
		End With
    End Sub
	
	''' <summary>
	''' Rebuilds the list from a full set (TotalSet True) starting at row 1. Each record fills six
	''' cells, and the grid grows so there is always one spare row. For example, with 20 rows,
	''' writing row 19 makes iCount 20, which is above 19, so Rows becomes 21.
	''' </summary>
	Private Sub sMostraGrid()
		On Error GoTo Ver_Erros
		
        Dim lErro As Integer
        Dim iCount As Short
        Me.MousePointer = vbHourglass
        CrMsgAviso1.Exibe("Aguarde! Carregando a estrutura...")
        grCot.Clear()

        sMontaCabec()

        ' A separate record object, so a record loaded from a click during the fill leaves this set alone.
        Dim loSet As New o77GrupoContabil
        loSet.BD = CR77LibLogin.HSIS.BDConexao
        loSet.TipoBanco = CR77LibLogin.HSIS.BDClasse

        With loSet
            .CodEmpresa = P_EmpRubrica
            .CstCodEmpresa = P_EmpPlnContbl
            .CodGrupo = Val(txCodGrupo.Text)
            .CodPlanoContas = txCodPlanoContas.Text
            .TotalSet = True
            .MontaSet()
            iCount = 1
            Do While .Retorno = 0
                grCot.Row = iCount
                grCot.Col = 0
                grCot.ColAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                grCot.Text = CStr(.CodSubGrupo)

                grCot.Col = 1
                grCot.ColAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignLeftTop
                grCot.Text = .DenomGrupamento

                grCot.Col = 2
                grCot.ColAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignLeftTop
                grCot.Text = .CodContaEstrutMestra

                grCot.Col = 3
                grCot.ColAlignment(3) = MSFlexGridLib.AlignmentSettings.flexAlignLeftTop
                grCot.Text = .Denominacao

                grCot.Col = 4
                grCot.ColAlignment(4) = MSFlexGridLib.AlignmentSettings.flexAlignRightTop
                grCot.Text = Format(.Percentual, "##0.00")

                grCot.Col = 5
                grCot.ColAlignment(5) = MSFlexGridLib.AlignmentSettings.flexAlignLeftTop
                grCot.Text = .Reserva

                iCount = iCount + 1
                If iCount > grCot.Rows - 1 Then
                    grCot.Rows = iCount + 1
                End If

                Call .LeProximo()
                ' DoEvents keeps the form responsive during long fills, which is why other events
                ' can run before the loop ends.
                VB6Methods.DoEvents6()
            Loop

        End With
        loSet.Dispose()

EndRotina:
        Me.MousePointer = vbDefault
        CrMsgAviso1.Fecha()
        Exit Sub

' On error the message is shown and the routine jumps to EndRotina, so the pointer and the wait
' notice are always reset.
Ver_Erros:
        lErro = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Exibição da Tela", 0)
        Resume EndRotina
    End Sub

    ''' <summary>
    ''' Loads one record (TotalSet False) for the keys in the sub-group and master-account fields
    ''' and fills the denomination, percentage and result-centre fields. lfLoading keeps those fills
    ''' from changing the toolbar. If no record is returned, the fields keep their old text.
    ''' </summary>
    Private Sub sBuscaDados()

        Dim lErro As Integer

        On Error GoTo Ver_Erros

        Me.MousePointer = vbHourglass
        lfLoading = True

        With oGrpCtbl

            .CodEmpresa = P_EmpRubrica
            .CstCodEmpresa = P_EmpPlnContbl
            .CodGrupo = Val(txCodGrupo.Text)
            .CodPlanoContas = txCodPlanoContas.Text
            .CodSubGrupo = txSubGrupo.Text
            .CodContaEstrutMestra = txContaMestra.Text
            .TotalSet = False
            .MontaSet()

            If .Retorno = 0 Then
                txDenomSubGrupo.Text = .DenomGrupamento
                txDenomContaMestra.Text = .Denominacao
                txPercentual.Text = Format(.Percentual, "##0.00")
                txCentroResultado.Text = .Reserva
            End If
        End With

        'Flags de Inclusão/Edição
        cmdPList(0).Enabled = False
        cmdPList(1).Enabled = False

' Both the normal path and the error path end here, so lfLoading is always cleared.
Rotina_Erro:
        lfLoading = False
        Me.MousePointer = vbDefault
        Exit Sub

Ver_Erros:
        lErro = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Exibição da Tela", 0)
        Resume Rotina_Erro

    End Sub
	
	''' <summary>
	''' A false Status only restores the pointer. Choosing a plan enables the group picker, which
	''' enforces the plan-then-group order, and choosing a group shows the list at once through
	''' cmdMostra_click.
	''' </summary>
	Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        If Not Status Then
            Me.MousePointer = vbDefault
            Exit Sub
        End If

        Select Case Indice

            Case 0
                txCodPlanoContas.Text = PL1.Retorno1
                txDenomPlano.Text = PL1.Retorno2

                cmdPLst(1).Enabled = True

            Case 1
                txCodGrupo.Text = PL1.Retorno1
                txDenomGrupo.Text = PL1.Retorno2

                cmdMostra_click()

        End Select

        Me.MousePointer = vbDefault

    End Sub

	
	''' <summary>
	''' Picklist errors go to the shared error handler, and the pointer set before the picklist
	''' opened is restored.
	''' </summary>
	Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
		Call CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, vbCritical, "Picklist")
		Me.MousePointer = vbDefault
	End Sub
	''' <summary>
	''' Fills the key field and its denomination from the PL2 choice. The denomination set here is
	''' what the SALVA checks later look for.
	''' </summary>
	Private Sub PL2_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL2.Change

        If Not Status Then
            Me.MousePointer = vbDefault
            Exit Sub
        End If

        Select Case Indice

            Case 0
                txSubGrupo.Text = PL2.Retorno1
                txDenomSubGrupo.Text = PL2.Retorno2

            Case 1
                txContaMestra.Text = PL2.Retorno1
                txDenomContaMestra.Text = PL2.Retorno2

        End Select

        Me.MousePointer = vbDefault

    End Sub
	
	Private Sub PL2_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL2.TrapError
		Call CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, vbCritical, "Picklist")
		Me.MousePointer = vbDefault
	End Sub
	''' <summary>
	''' Leaving the edit tab presses the query button, so the list is refreshed whenever the user
	''' returns to it.
	''' </summary>
	Private Sub SSTab1_Click(ByRef PreviousTab As Short) Handles SSTab1.Click
		If PreviousTab = 1 Then
            CRTBAR1.CR_ClicaBotao(crEnumTBBotoes.tbbConsulta)
        End If
    End Sub
	
	''' <summary>
	''' A user edit (lfLoading false) switches the toolbar to its changed-data state; the same
	''' pattern is repeated for the other edit fields.
	''' </summary>
	Private Sub txCentroResultado_Change() Handles txCentroResultado.Change
		If Not lfLoading Then
			CRTBAR1.CR_SetBarra("2021102")
		End If
	End Sub
	Private Sub txCodGrupo_KeyPress(ByRef KeyAscii As Short) Handles txCodGrupo.KeyPress
	End Sub
	
	Private Sub txCodPlanoContas_KeyPress(ByRef KeyAscii As Short) Handles txCodPlanoContas.KeyPress
	End Sub
	
	Private Sub txContaMestra_Change() Handles txContaMestra.Change
        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2021102")
        End If
    End Sub

	''' <summary>
	''' Enter is swallowed by setting KeyAscii to 0, and the master account is looked up in the
	''' current plan. An empty result clears both fields and returns focus, so an unknown account
	''' never stays in the field.
	''' </summary>
	Private Sub txContaMestra_KeyPress(ByRef KeyAscii As Short) Handles txContaMestra.KeyPress

        If KeyAscii = System.Windows.Forms.Keys.Return Then

            KeyAscii = 0

            If Trim(txContaMestra.Text) <> "" Then
                txDenomContaMestra.Text = oModObj.CR_fGetNomeCtaEstr(P_EmpPlnContbl, Trim(txCodPlanoContas.Text), Trim(txContaMestra.Text))
                If txDenomContaMestra.Text = "" Then
                    Call MsgBox("Conta Mestra não encontrada!", VB.MsgBoxStyle.Information + VB.MsgBoxStyle.OKOnly, "Crítica")
                    txContaMestra.Text = ""
                    txDenomContaMestra.Text = ""
                    txContaMestra.SetFocus()
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the same lookup when the field loses focus, so the account is checked whether the user
    ''' presses Enter or tabs away.
    ''' </summary>
    Private Sub txContaMestra_LostFocus() Handles txContaMestra.LostFocus

        If Trim(txContaMestra.Text) <> "" Then
            txDenomContaMestra.Text = oModObj.CR_fGetNomeCtaEstr(P_EmpPlnContbl, Trim(txCodPlanoContas.Text), Trim(txContaMestra.Text))
            If txDenomContaMestra.Text = "" Then
                Call MsgBox("Conta Mestra não encontrada!", VB.MsgBoxStyle.Information + VB.MsgBoxStyle.OKOnly, "Crítica")
                txContaMestra.Text = ""
                txDenomContaMestra.Text = ""
                txContaMestra.SetFocus()
                Exit Sub
            End If
        End If
    End Sub
    Private Sub txPercentual_Change() Handles txPercentual.Change
		If Not lfLoading Then
			CRTBAR1.CR_SetBarra("2021102")
		End If
	End Sub
	Private Sub txSubGrupo_Change() Handles txSubGrupo.Change
        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2021102")
        End If
    End Sub

	''' <summary>
	''' Enter looks up the sub-group inside the current group; both codes pass through Val, so
	''' non-numeric text becomes 0. An unknown sub-group clears both fields and keeps focus here.
	''' </summary>
	Private Sub txSubGrupo_KeyPress(ByRef KeyAscii As Short) Handles txSubGrupo.KeyPress

        If KeyAscii = System.Windows.Forms.Keys.Return Then

            KeyAscii = 0

            If Trim(txSubGrupo.Text) <> "" Then
                txDenomSubGrupo.Text = oModObj.CR_fGetNomeSubGrupo(P_EmpRubrica, Val(txCodGrupo.Text), Val(txSubGrupo.Text))
                If txDenomSubGrupo.Text = "" Then
                    Call MsgBox("Sub-Grupo de rubricas não encontrado!", VB.MsgBoxStyle.Information + VB.MsgBoxStyle.OKOnly, "Crítica")
                    txSubGrupo.Text = ""
                    txDenomSubGrupo.Text = ""
                    txSubGrupo.SetFocus()
                    Exit Sub
                End If


            End If
        End If


    End Sub

    ''' <summary>
    ''' The same sub-group check as the Enter handler, run when the field loses focus.
    ''' </summary>
    Private Sub txSubGrupo_LostFocus() Handles txSubGrupo.LostFocus
        If Trim(txSubGrupo.Text) <> "" Then
            txDenomSubGrupo.Text = oModObj.CR_fGetNomeSubGrupo(P_EmpRubrica, Val(txCodGrupo.Text), Val(txSubGrupo.Text))
            If txDenomSubGrupo.Text = "" Then
                Call MsgBox("Sub-Grupo de rubricas não encontrado!", VB.MsgBoxStyle.Information + VB.MsgBoxStyle.OKOnly, "Crítica")
                txSubGrupo.Text = ""
                txDenomSubGrupo.Text = ""
                txSubGrupo.SetFocus()
                Exit Sub
            End If
        End If

    End Sub

End Class
