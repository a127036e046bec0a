' Maintains payment species records for a company code fixed at "000" on a form driven by its
' toolbar. The toolbar handler sets the shared edit mode lfModoEdicao, checks the user's
' privilege, toggles the toolbar buttons through sSetBotoesEdit, and on save copies every screen
' control into the shared oEspPag object before calling Salva with that mode. sBuscaContaMestra
' separately looks up a master structure account through oCtaEstr and shows its denomination,
' scope, nature and flags. After a successful save or a cancel, the mode returns to 0 and the grid
' is refreshed.
Imports VB = Microsoft.VisualBasic
Imports System
Imports CR77Glb
Imports CR770Glb.ModGlb770
Imports System.ComponentModel
Imports ADODB
Imports VBLibrary.VBRUN

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class f77CadEspeciePagto
    Inherits VBLibrary.VB6Form

    Dim lfLoading As Short 'Identifica se o form esta sendo carregado

    ''' <summary>
    ''' Holds 0 while idle, 1 after INCLUI and 2 after EDITA; it is passed to Salva and chooses the
    ''' "Inclui: " or "Edita: " audit text.
    ''' </summary>
    Dim lfModoEdicao As Short

    ''' <summary>
    ''' Indexed by oCtaEstr.CaractOrganiz, so it needs an entry for every value that property can
    ''' hold, or the lookup raises an error that lands in the handler.
    ''' </summary>
    Dim vtAbrang() As String

    Private components As System.ComponentModel.IContainer

#Region "Friend WithEvents "

	Public opAnexarArqDoc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
	Public opPagTitulo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public opSinalFlout As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public opDtPagamento As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public opGerTituloHeaderGlobal As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public opGerTituloHeader As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public opGerTitulo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public optCond As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
#End Region

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Looks up the account keyed by the accounting-plan company, plan code and master account
    ''' text; only Retorno 0 updates the labels and checkboxes, so a failed lookup leaves the
    ''' previous values on screen.
    ''' </summary>
    Private Sub sBuscaContaMestra()
        On Error GoTo L0

        MousePointer = MousePointerConstants.vbHourglass

        With oCtaEstr
            .CodEmpresa = P_EmpPlnContbl
            .CodPlanoContas = txCodPlanoContas.Text
            .CodContaEstrutMestra = txContaMestra.Text
            .TotalSet = False
            .MontaSet()

            If .Retorno = 0 Then
                lblContaMestra.Caption = .Denominacao
                lblAbrangencia.Caption = vtAbrang(.CaractOrganiz)
                ' Only a nature of exactly 1 reads as DÉBITO; any other value, 0 included, shows
                ' CRÉDITO.
                If .Natureza = 1 Then
                    lblNatureza.Caption = "DÉBITO"
                Else
                    lblNatureza.Caption = "CRÉDITO"
                End If

                ckIdCaracFuncTipoSalar.Value = .IdCaracFuncTipoSalar
                ckIdCaracFuncCodReceb.Value = .IdCaracFuncCodReceb
                ckIdCaracFuncTipoPessoa.Value = .IdCaracFuncTipoPessoa
                ckIdCaracFuncCodMaoObra.Value = .IdCaracFuncCodMaoObra
            End If
        End With

        MousePointer = MousePointerConstants.vbDefault
        Exit Sub

' Any error, including an out-of-range vtAbrang index, is reported and the hourglass pointer is
' reset before leaving.
L0:
        Call oErr.CR_ExibeErros(Err.Number,
                                Err.Description,
                                CR_ESTADO0,
                                "Busca Conta Mestra", CR_ESTADO0)

        MousePointer = MousePointerConstants.vbDefault
        Exit Sub
        Resume
    End Sub

    ''' <summary>
    ''' Writes the three column titles into header row 0 of the payroll-link grid.
    ''' </summary>
    Private Sub sMontaCabecVincFolha()
        grFolha.Row = 0
        grFolha.Col = 0
        grFolha.Text = "Código"
        grFolha.Col = 1
        grFolha.Text = "Denominação da Folha"
        grFolha.Col = 2
        grFolha.Text = "Vínculo"
    End Sub

    ''' <summary>
    ''' True means editing: only Salvar and Cancelar are enabled, so a record can't be deleted or
    ''' undone mid-edit; False reverses all four.
    ''' </summary>
    Private Sub sSetBotoesEdit(ByVal pModo As Boolean)
        If pModo Then
            CRTBAR1.CR_SetBotao(TBBT_SALVAR, TBEST_ATIVADO)
            CRTBAR1.CR_SetBotao(TBBT_CANCELAR, TBEST_ATIVADO)
            CRTBAR1.CR_SetBotao(TBBT_DESFAZER, TBEST_DESATIVADO)
            CRTBAR1.CR_SetBotao(TBBT_EXCLUIR, TBEST_DESATIVADO)
        Else
            CRTBAR1.CR_SetBotao(TBBT_SALVAR, TBEST_DESATIVADO)
            CRTBAR1.CR_SetBotao(TBBT_CANCELAR, TBEST_DESATIVADO)
            CRTBAR1.CR_SetBotao(TBBT_DESFAZER, TBEST_ATIVADO)
            CRTBAR1.CR_SetBotao(TBBT_EXCLUIR, TBEST_ATIVADO)
        End If

    End Sub

    ''' <summary>
    ''' Toolbar buttons. lfModoEdicao is 1 while a new species is typed and 2 once a shown one is
    ''' changed; Salva inserts only in mode 1. The option arrays are stored by their index.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo L0
        Dim i As Short
        Select Case button.Key
            ' Unloads and returns at once, skipping the pointer reset at L1.
            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub
            Case "INCLUI"
                ' Each action checks its own privilege first and returns silently when it is
                ' missing.
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.priInclusao, 0) Then Exit Sub
                Call sLimpaTela()
                lfModoEdicao = 1
                SSTab1.Enabled = True
                ' The fourth tab stays disabled while a new species is being typed.
                SSTab1.TabEnabled(3) = False
                txCodEspecie.Enabled = True
                txCodEspecie.SetFocus()
                Call sSetBotoesEdit(True)
            Case "EDITA"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivAltera, 0) Then Exit Sub
                lfModoEdicao = 2
                SSTab1.Enabled = True
                Call sSetBotoesEdit(True)
            Case "EXCLUI"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivExclui, 0) Then Exit Sub
                ' Deletion runs only on Yes; vbDefaultButton2 makes No the default answer.
                If oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = vbYes Then
                    MousePointer = MousePointerConstants.vbHourglass
                    ' Exclui also removes the species' links to payroll types.
                    oEspPag.CodEmpresa = "000"
                    oEspPag.CodEspecie = txCodEspecie.Text
                    oEspPag.Exclui()
                    If oEspPag.Retorno = 0 Then
                        Call oAudit.CR_Registra("Financeiro-Espécie de Pagamento/Exclui: " & txCodEspecie.Text)
                        ' Clicks the toolbar's cancel button programmatically, so the form leaves
                        ' the deleted record the same way a user cancel would.
                        CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
                    End If
                End If
            Case "SALVA"
                ' A code or denomination that is blank after trimming stops the save, shows
                ' message 13 or 14, and returns focus on the first tab.
                If Trim(txCodEspecie.Text) = "" Then
                    oErr.CR_Msg(13, vbInformation, "Crítica")
                    SSTab1.Tab = 0
                    txCodEspecie.SetFocus()
                    Exit Sub
                End If
                If Trim(txDenominacao.Text) = "" Then
                    oErr.CR_Msg(14, vbInformation, "Crítica")
                    SSTab1.Tab = 0
                    txDenominacao.SetFocus()
                    Exit Sub
                End If
                MousePointer = MousePointerConstants.vbHourglass
                With oEspPag
                    .CodEmpresa = "000"
                    .CodEspecie = txCodEspecie.Text
                    ' BuscaChave runs before the screen values are assigned, so the fields set
                    ' below are what Salva receives.
                    .BuscaChave()
                    .Denominacao = txDenominacao.Text
                    .Habilitado = chkDesabilitada.Value
                    .IdAnexoSimNaoDoc = IIf(opAnexarArqDoc(1).Value, 1, 0)
                    ' Individual titles keep the header option; global ones store 1 or 2 by the
                    ' global option chosen, as sMostraTela reads them back.
                    .GeracaoTitulo = IIf(opGerTitulo(0).Value, 0, IIf(opGerTituloHeaderGlobal(0).Value, 1, 2))
                    ' GeraHeader starts at 0 and takes the index of the last checked option among
                    ' 0 to 3. FloutDtTitulo is only set when some opDtPagamento is checked,
                    ' otherwise it keeps the object's current value.
                    .GeraHeader = 0
                    For i = 0 To 3
                        If opGerTituloHeader(i).Value Then .GeraHeader = i
                        If opDtPagamento(i).Value Then .FloutDtTitulo = i
                    Next i
                    .CodFornecedor = txCodFornecedor.Text
                    .EmailpAprovador = chkEmailAprov.Value
                    .EmailpUsrHumanus = chkEmailUsr.Value
                    .CodAutPagto = txCodAutorizador.Text
                    .InicNroSeqTitulo = txNroSeqTitulo.Text
                    .CodFormaPagto = txCodFormaPagto.Text
                    .CodSiglaAreaGeradora = txSiglaAreaGeradora.Text
                    .CodSiglaPagto = txSiglaPagamento.Text
                    .CodSeriePagto = txSeriePagamento.Text
                    .CodNatDespesa = txNatDespesa.Text
                    .CodMoeda = txCodMoeda.Text
                    .CodStatusPagto = txCodStatus.Text
                    .UtilizaCalendario = chkUtilizaCalendario.Value
                    ' Val reads leading digits, so "12abc" stores 12 and non-numeric text stores
                    ' 0.
                    .NroDiasFlout = Val(txDiasFlout.Text)
                    .SinalFlout = IIf(opSinalFlout(0).Value, 0, 1)
                    .PagtoTitulo = IIf(opPagTitulo(0).Value, 0, 1)
                    .CodEmpresaPlanoContas = P_EmpPlnContbl
                    .CodPlanoContas = txCodPlanoContas.Text
                    .CodContaEstruturaMestra = txContaMestra.Text
                    .Salva(lfModoEdicao)
                    ' A return code above 2 is shown as a message of that number. Codes 1 and 2
                    ' show nothing here and leave the form in edit mode.
                    If .Retorno > 2 Then
                        oErr.CR_Msg(.Retorno, vbCritical, "Atualização")
                    ElseIf .Retorno = 0 Then
                        Call oAudit.CR_Registra("Financeiro-Espécie de Pagamento/" & IIf(lfModoEdicao = 1, "Inclui: ", "Edita: ") & txCodEspecie.Text)
                        ' On success the mode goes back to idle, the buttons swap, and the grid
                        ' and screen are reloaded from the saved data.
                        lfModoEdicao = 0
                        Call sSetBotoesEdit(False)
                        Call sMostraGrid()
                        Call sMostraTela()
                    End If
                End With
            Case "CANCELA"
                ' Discards any unsaved input and returns to idle without touching oEspPag.
                lfModoEdicao = 0
                Call sLimpaTela()
                Call sSetBotoesEdit(False)
                Call sMostraGrid()
        End Select
' Common exit: the error path resumes here, so every case except SAI restores the default pointer.
L1:
        MousePointer = MousePointerConstants.vbDefault
        Exit Sub
L0:
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume L1
    End Sub

End Class
