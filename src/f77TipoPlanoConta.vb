' Maintains the accounting plan types of the current company (CR77Lib.P_EmpPlnContbl) through a
' grid listing and an edit frame driven by the CRTBAR1 toolbar. On load, sMostraGrid fills grCot
' from its own o77TipoPlanoContabil set. Clicking a row copies its code into txCodTpPlano, and the
' toolbar handler then loads, saves or deletes that record through the shared oTpPlano object. The
' lfLoading flag is raised while the code itself fills controls, so their change handlers do not
' reset the toolbar as if the user had typed. Each successful save or delete logs an audit entry
' and simulates Cancel, which clears the frame and rebuilds the grid.
Option Strict Off
Option Explicit On

Imports VBLibrary
Partial Friend Class f77TipoPlanoConta
	Inherits VB6Form

    ''' <summary>
    ''' Record object shared by sBuscaDados and the INCLUI, EDITA, EXCLUI and SALVA actions; it
    ''' needs BD and TipoBanco from Form_Load before any of them runs.
    ''' </summary>
    Private oTpPlano As New o77TipoPlanoContabil

    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios ' Gerencia relatórios

    ''' <summary>
    ''' Privilege key read in Form_Load and passed to every CR_f76ChecaUsrPriv check in the toolbar
    ''' handler.
    ''' </summary>
    Dim lsUsrPrivInd As String = ""

    ''' <summary>
    ''' Mode passed to oTpPlano.Salva: 1 after INCLUI, 0 after EDITA or CANCELA; it also picks
    ''' "Inclui:" or "Edita:" for the audit text.
    ''' </summary>
    Dim liModoEdicao As Short
    ''' <summary>
    ''' True while code writes into the edit controls, so their Click and Change handlers leave the
    ''' toolbar state alone.
    ''' </summary>
    Dim lfLoading As Boolean

    Private Sub chkHabilitado_Click() Handles chkHabilitado.Click

        If Not lfLoading Then
            Me.CRTBAR1.CR_SetBarra("2111101")
        End If

    End Sub

    Private Sub Form_Load() Handles MyBase.Load

        Call CR77Lib.setaHelpContextID(Me)
        Me.Icon = CR77LibView.FMDI.Icon

        ' Must be set before any toolbar action, since each privilege check reads it.
        lsUsrPrivInd = CTLib.PE_Priv.PlConta

        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        Call CR77LibRelats.CR_s77SetRPreviewDim(Report1, Me.Caption)

        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)

        Me.CRTBAR1.CR_SetBarra("1222201")

        ' The grid fill uses its own record object, so this setup only matters for later loads,
        ' saves and deletes.
        With oTpPlano
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With

        Me.Left = 45
        Me.Top = 45

        Me.grCot.Cols = 4
        ' Row count comes from the grid height, e.g. a height of 2300 gives 10 rows: one title row
        ' and nine data rows; sMostraGrid adds rows when the data needs more.
        Me.grCot.Rows = Me.grCot.Height / 230

        Me.grCot.set_FixedAlignment(0, MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
        Me.grCot.set_FixedAlignment(1, MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
        Me.grCot.set_FixedAlignment(2, MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)

        ' Only columns 0 to 2 get explicit widths; column 3 keeps the grid default.
        Me.grCot.set_ColWidth(0, 1250)
        Me.grCot.set_ColWidth(1, 4060)
        Me.grCot.set_ColWidth(2, 1360)

        '-> Títulos das Colunas
        With Me.grCot
            .Row = 0

            .Col = 0
            .Text = "Código"

            .Col = 1
            .Text = "Denominação"

            .Col = 2
            .Text = "Plano"

            .Col = 3
            .Text = "Habilitado"

        End With

        ' Runs last, after the columns, titles and connection are in place.
        Call Me.sMostraGrid()

    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        On Error Resume Next

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub grCot_Click() Handles grCot.Click

        With Me.grCot
            ' Column 0 holds the plan code, so selecting it makes .Text return that code for the
            ' clicked row.
            .Col = 0

            If Trim(.Text) = "" Then
                ' An empty row (past the end of the data) acts like pressing Cancel, which clears
                ' the edit frame.
                Me.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
            Else
                lfLoading = True

                Me.txCodTpPlano.Text = .Text
                Me.chkHabilitado.Value = 0
                Me.CRTBAR1.CR_SetBarra("2112101")

                ' Stretches the selection to the last column so the whole row shows as selected.
                .ColSel = .Cols - 1
                lfLoading = False
            End If
        End With
    End Sub

    Private Sub grCot_DblClick() Handles grCot.DblClick

        With Me.grCot
            .Col = 0

            If Trim(.Text) = "" Then
                Me.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
            Else
                lfLoading = True

                Me.txCodTpPlano.Text = .Text
                .ColSel = .Cols - 1

                ' Simulates the Alterar toolbar button while lfLoading is still True, so controls
                ' filled during that action do not change the toolbar state.
                Me.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crAlterar)

                lfLoading = False
            End If
        End With

    End Sub

    Private Sub sMostraGrid()

        On Error GoTo L0

        Dim liLinha As Short
        Dim loSet As o77TipoPlanoContabil

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        ' Clears the grid first so that rows from an earlier fill do not stay behind shorter data.
        Call CRObsoletas.CR_sLimpaGrid(Me.grCot)

        ' A separate record object, so a record loaded from a click during the fill leaves this set alone.
        loSet = New o77TipoPlanoContabil
        loSet.BD = CR77LibLogin.HSIS.BDConexao
        loSet.TipoBanco = CR77LibLogin.HSIS.BDClasse

        With loSet
            .CodEmpresa = CR77Lib.P_EmpPlnContbl

            ' TotalSet True asks MontaSet for the whole set; sBuscaDados sets it False to load the
            ' single code in txCodTpPlano.
            .TotalSet = True
            .MontaSet()
            liLinha = 1

            While .Retorno = 0

                Me.grCot.Row = liLinha

                Me.grCot.Col = 0
                grCot.set_ColAlignment(0, MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                Me.grCot.Text = .CodPlanoContas

                Me.grCot.Col = 1
                grCot.set_ColAlignment(1, MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                Me.grCot.Text = .Denominacao

                Me.grCot.Col = 2
                grCot.set_ColAlignment(2, MSFlexGridLib.AlignmentSettings.flexAlignCenterTop)
                ' Stored value 0 is shown as "Permanente"; any other value is shown as "Trabalho".
                If .PlanoPermanente = 0 Then
                    Me.grCot.Text = "Permanente"
                Else
                    Me.grCot.Text = "Trabalho"
                End If

                Me.grCot.Col = 3
                grCot.set_ColAlignment(3, MSFlexGridLib.AlignmentSettings.flexAlignCenterTop)
                If .Habilitado = 1 Then
                    Me.grCot.Text = "Não"
                Else
                    Me.grCot.Text = "Sim"
                End If

                liLinha = liLinha + 1

                ' Keeps one spare row below the data, e.g. with Rows = 10, after row 9 is filled
                ' liLinha becomes 10 and Rows grows to 11.
                If liLinha > Me.grCot.Rows - 1 Then
                    Me.grCot.Rows = liLinha + 1
                End If

                Call .LeProximo()

                ' Lets the form handle pending events, such as row clicks, during a long fill; the
                ' separate loSet is what keeps those events from disturbing this loop.
                VB6Methods.DoEvents6()

            End While

        End With
        loSet.Dispose()

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

        Exit Sub

L0:

        Dim liMsg As Short

        ' Shows the error and resets the pointer; rows filled before the error stay in the grid.
        liMsg = CR77Lib.oErr.CR_ExibeErros(Err().Number, Err().Description, vbOKOnly, "Exibição da Tela", 0)

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub sBuscaDados()

        On Error GoTo L1

        With oTpPlano

            .CodEmpresa = CR77Lib.P_EmpPlnContbl
            ' The code comes from the text box, which a grid click or INCLUI has filled.
            .CodPlanoContas = Me.txCodTpPlano.Text
            .TotalSet = False
            .MontaSet()

            ' When no record matches, the edit controls keep whatever they held before.
            If .Retorno = 0 Then
                lfLoading = True

                Me.txDenominacao.Text = .Denominacao
                ' PlanoPermanente is used directly as the option-button index, so it must be 0 or
                ' 1; SALVA writes 1 when option 1 is chosen, else 0.
                Me.opPlanoPermanente(.PlanoPermanente).Value = True

                Me.chkHabilitado.Value = .Habilitado

            End If
        End With

' Reached both on normal flow and through Resume L0 after an error, so lfLoading is always
' cleared.
L0:
        lfLoading = False
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

        Exit Sub

L1:

        CR77Lib.oErr.CR_ExibeErros(Err().Number, Err().Description, vbOKOnly, "Busca Dados", 0)

        Resume L0

    End Sub

    Private Sub opPlanoPermanente_Click(ByRef Index As Short)

        If Not lfLoading Then
            Me.CRTBAR1.CR_SetBarra("2111101")
        End If

    End Sub

    Private Sub txDenominacao_Change() Handles txDenominacao.Change

        If Not lfLoading Then
            Me.CRTBAR1.CR_SetBarra("2111101")
        End If

    End Sub

    ''' <summary>
    ''' Toolbar buttons, joined in New by AddHandler.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button)

        On Error GoTo L3

        Select Case button.Key
            Case "SAI"
                VB6Methods.Unload6(Me)
                Exit Sub

            Case "INCLUI"
                ' Each action except SAI, SALVA and CANCELA checks its own privilege first and
                ' silently stops when the check fails.
                If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PRIV_INCLUI, 0) Then Exit Sub
                lfLoading = True
                Me.txCodTpPlano.Text = ""
                Me.txDenominacao.Text = ""
                Me.opPlanoPermanente(0).Value = True
                Me.chkHabilitado.Value = 0
                lfLoading = False
                Me.frEdicao.Enabled = True
                Me.frEdicao.Caption = "Inclusão"
                liModoEdicao = 1
                Me.txCodTpPlano.Enabled = True
                Me.txCodTpPlano.SetFocus()
                Me.CRTBAR1.CR_SetBarra("2222102")

            Case "EDITA"
                If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PR_EDITA, 0) Then Exit Sub
                ' Loads the record into the controls before the frame opens; the code box is then
                ' disabled so the key cannot change during an edit.
                Call Me.sBuscaDados()
                Me.frEdicao.Enabled = True
                Me.frEdicao.Caption = "Edição"
                liModoEdicao = 0
                Me.txCodTpPlano.Enabled = False
                Me.CRTBAR1.CR_SetBarra("2222101")

            Case "EXCLUI"
                If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivExclui, 0) Then Exit Sub
                If CR77Lib.oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = vbYes Then
                    Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                    With oTpPlano
                        .CodEmpresa = CR77Lib.P_EmpPlnContbl
                        .CodPlanoContas = Me.txCodTpPlano.Text
                        .Exclui()
                        ' Only a return code of 0 is audited and followed by the simulated Cancel
                        ' that refreshes the grid.
                        If .Retorno = 0 Then
                            CR77Lib.oAudit.CR_Registra("Plano de Contas/Exclui:" & Me.txCodTpPlano.Text)
                            Me.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
                        End If
                    End With
                End If

            Case "SALVA"
                ' Code and denomination are required; each failure shows its own message and puts
                ' the focus back on the empty field.
                If Trim(Me.txCodTpPlano.Text) = "" Then
                    CR77Lib.oErr.CR_Msg(13, vbInformation, "Crítica")
                    Me.txCodTpPlano.SetFocus()
                    Exit Sub
                End If
                If Trim(Me.txDenominacao.Text) = "" Then
                    CR77Lib.oErr.CR_Msg(14, vbInformation, "Crítica")
                    Me.txDenominacao.SetFocus()
                    Exit Sub
                End If
                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                With oTpPlano
                    .CodEmpresa = CR77Lib.P_EmpPlnContbl
                    .CodPlanoContas = Me.txCodTpPlano.Text
                    .Denominacao = Me.txDenominacao.Text
                    ' A new plan starts with an empty reserve; an edited one keeps what sBuscaDados read.
                    If liModoEdicao = 1 Then .Reserva = ""
                    .PlanoPermanente = IIf(Me.opPlanoPermanente(1).Value, 1, 0)
                    .Habilitado = Me.chkHabilitado.Value
                    .Salva(liModoEdicao)
                    ' Codes above 2 are shown as message numbers; 1 and 2 show nothing and leave
                    ' the frame open for another try.
                    If .Retorno > 2 Then
                        CR77Lib.oErr.CR_Msg(.Retorno, vbCritical, "Atualização")
                    ElseIf .Retorno = 0 Then
                        ' E.g. saving a new plan with code PC01 records "Plano de
                        ' Contas/Inclui:PC01".
                        CR77Lib.oAudit.CR_Registra("Plano de Contas/" & IIf(liModoEdicao = 1, "Inclui:", "Edita:") & Me.txCodTpPlano.Text)
                        Me.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
                    End If
                End With

            Case "CANCELA"
                liModoEdicao = 0
                lfLoading = True
                Me.txCodTpPlano.Text = ""
                Me.txDenominacao.Text = ""
                Me.chkHabilitado.Value = 0
                lfLoading = False
                Me.frEdicao.Caption = "..."
                Me.frEdicao.Enabled = False
                Me.txCodTpPlano.Enabled = False
                Me.CRTBAR1.CR_SetBarra("1222201")
                ' Rebuilds the grid, so every successful save or delete also refreshes the list,
                ' since those paths simulate this button.
                Call Me.sMostraGrid()
        End Select

' SAI leaves before this point; all other paths, including Resume L2 after an error, restore the
' default pointer here.
L2:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

L3:
        CR77Lib.oErr.CR_ExibeErros(Err().Number, Err().Description, vbCritical, "Operação", 0)
        Resume L2

    End Sub
End Class
