' Event handlers for a registration form built on VB6Form. Once the form has finished loading
' (lfLoading = 0), each text box change and option click puts the form into edit mode and enables
' its edit buttons through sSetBotoesEdit. The picklist PL1 reports each lookup by index:
' PL1_Change copies the returned code and description into the matching text box and label, or
' blanks both when the lookup is cancelled. Picking a plan of accounts resets the master-account
' fields that depend on it, and picking a master account calls sBuscaContaMestra. The constructor
' builds the indexed control arrays that the Index-based click handlers use.
Imports VBLibrary

Partial Class f77CadEspeciePagto
    Inherits VB6Form

    ''' <summary>
    ''' Business objects created once per form instance, when the form is constructed.
    ''' </summary>
    Dim oEspPag As New o77EspeciePagto
    Dim oEspPagFol As New o77EspeciePagtoFolha
    Dim oCtaEstr As New oContaEstrut

    '********************
    '10/jun/11 - lsUsrPrivInd tem a foto das prvilegios do usuario
    Dim lsUsrPrivInd As String = ""
    '*********************

    Public WithEvents opAnexarArqDoc_000 As VB6OptionButton
    ''' <summary>
    ''' Option buttons declared WithEvents one by one; InitializeComponents groups each with its
    ''' siblings into an indexed control array.
    ''' </summary>
    Public WithEvents opGerTituloHeaderGlobal_001 As VB6OptionButton
    Public WithEvents opGerTituloHeader_003 As VB6OptionButton
    Public WithEvents opPagTitulo_001 As VB6OptionButton
    Public WithEvents opSinalFlout_001 As VB6OptionButton
    Public WithEvents opDtPagamento_003 As VB6OptionButton
    Public WithEvents opDtPagamento_001 As VB6OptionButton


    ''' <summary>
    ''' Switches between two exclusive option groups. Index 0 clears the supplier, disables picklist
    ''' button 0, enables the header frame with option 0 selected, and clears and disables the
    ''' global frame. Any other index does the reverse: it enables the button, clears all four
    ''' header options, disables the header frame and selects global option 0.
    ''' </summary>
    Private Sub opGerTitulo_Click(ByRef Index As Short)
        If lfLoading = 0 Then

            ' Edit mode 1 is left unchanged, and any other value becomes 2. For example, 0 becomes
            ' 2 and 1 stays 1, so a change made while in mode 1 never downgrades it.
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)


            ' The supplier is cleared here because on this branch its picklist button is disabled,
            ' so a stale supplier code could not be replaced.
            If Index = 0 Then
                txCodFornecedor.Text = ""
                lblFornecedor.Caption = ""


                cmdPLst(0).Enabled = False

                frGerTituloHeader.Enabled = True
                opGerTituloHeader(0).Value = True

                opGerTituloHeaderGlobal(0).Value = False
                opGerTituloHeaderGlobal(1).Value = False
                frGerTituloHeaderGlobal.Enabled = False
            Else
                cmdPLst(0).Enabled = True
                opGerTituloHeader(0).Value = False
                opGerTituloHeader(1).Value = False
                opGerTituloHeader(2).Value = False
                opGerTituloHeader(3).Value = False
                frGerTituloHeader.Enabled = False

                opGerTituloHeaderGlobal(0).Value = True
                frGerTituloHeaderGlobal.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A choice in this group only marks the form as edited and changes no other control; the next
    ''' three handlers do the same for their groups.
    ''' </summary>
    Private Sub opGerTituloHeader_Click(ByRef Index As Short)
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub opGerTituloHeaderGlobal_Click(ByRef Index As Short)
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub


    Private Sub opPagTitulo_Click(ByRef Index As Short)
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub opSinalFlout_Click(ByRef Index As Short)

        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub


    ''' <summary>
    ''' Called when a picklist lookup closes. Indice selects which text box and label pair the
    ''' result belongs to. Indices 0 to 10 are handled, and any other value changes no field but
    ''' still restores the mouse pointer.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        ' On cancel, both the code and its description are blanked, so the field never keeps a
        ' code whose label no longer matches it.
        If Status = False Then
            'picklist cancelada
            Select Case Indice


                Case 0 'PL_codfornecedor
                    txCodFornecedor.Text = ""
                    lblFornecedor.Caption = ""


                Case 1 'PL_CODAutorizador
                    txCodAutorizador.Text = ""
                    lblAutorizador.Caption = ""

                Case 2
                    txCodFormaPagto.Text = ""
                    lblFormaPagamento.Caption = ""

                Case 3
                    txSiglaAreaGeradora.Text = ""
                    lblSiglaAreaGeradora.Caption = ""

                Case 4
                    txSiglaPagamento.Text = ""
                    lblSiglaPagamento.Caption = ""

                Case 5
                    txSeriePagamento.Text = ""
                    lblSeriePagamento.Caption = ""
                Case 6
                    txNatDespesa.Text = ""
                    lblNatDespesa.Caption = ""

                Case 7
                    txCodMoeda.Text = ""
                    lblMoeda.Caption = ""

                ' The master account, its abrangência and natureza labels and the four
                ' characteristic check boxes all depend on the plan of accounts, so they are reset
                ' together with it.
                Case 8
                    txCodPlanoContas.Text = ""
                    lblPlanoContas.Caption = ""
                    txContaMestra.Text = ""
                    lblContaMestra.Caption = ""
                    lblAbrangencia.Caption = ""
                    lblNatureza.Caption = ""
                    ckIdCaracFuncTipoSalar.Value = VBRUN.CheckBoxConstants.vbUnchecked
                    ckIdCaracFuncTipoPessoa.Value = VBRUN.CheckBoxConstants.vbUnchecked
                    ckIdCaracFuncCodReceb.Value = VBRUN.CheckBoxConstants.vbUnchecked
                    ckIdCaracFuncCodMaoObra.Value = VBRUN.CheckBoxConstants.vbUnchecked
                Case 9
                    txContaMestra.Text = ""
                    lblContaMestra.Caption = ""

                Case 10
                    txCodStatus.Text = ""
                    lblStatus.Caption = ""
            End Select

            ' The default pointer is restored on both branches, so the form never stays in a busy
            ' pointer after a lookup.
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Else
            ' On acceptance, retorno1 goes into the text box as the code and retorno2 into the
            ' label as its description.
            Select Case Indice

                Case 0 'CodFornecedor
                    txCodFornecedor.Text = PL1.retorno1
                    lblFornecedor.Caption = PL1.retorno2


                Case 1 'CODAutorizador
                    txCodAutorizador.Text = PL1.retorno1
                    lblAutorizador.Caption = PL1.retorno2


                Case 2
                    txCodFormaPagto.Text = PL1.retorno1
                    lblFormaPagamento.Caption = PL1.retorno2

                Case 3
                    txSiglaAreaGeradora.Text = PL1.retorno1
                    lblSiglaAreaGeradora.Caption = PL1.retorno2

                Case 4
                    txSiglaPagamento.Text = PL1.retorno1
                    lblSiglaPagamento.Caption = PL1.retorno2

                Case 5
                    txSeriePagamento.Text = PL1.retorno1
                    lblSeriePagamento.Caption = PL1.retorno2

                Case 6
                    txNatDespesa.Text = PL1.retorno1
                    lblNatDespesa.Caption = PL1.retorno2
                Case 7
                    txCodMoeda.Text = PL1.retorno1
                    lblMoeda.Caption = PL1.retorno2
                ' The dependent master-account fields are cleared here without checking lfLoading.
                ' By contrast, txCodPlanoContas_Change clears them only when lfLoading is 0.
                Case 8
                    txCodPlanoContas.Text = PL1.retorno1
                    lblPlanoContas.Caption = PL1.retorno2

                    txContaMestra.Text = ""
                    lblContaMestra.Caption = ""
                    lblAbrangencia.Caption = ""
                    lblNatureza.Caption = ""

                    ckIdCaracFuncTipoSalar.Value = VBRUN.CheckBoxConstants.vbUnchecked
                    ckIdCaracFuncTipoPessoa.Value = VBRUN.CheckBoxConstants.vbUnchecked
                    ckIdCaracFuncCodReceb.Value = VBRUN.CheckBoxConstants.vbUnchecked
                    ckIdCaracFuncCodMaoObra.Value = VBRUN.CheckBoxConstants.vbUnchecked

                ' sBuscaContaMestra runs after the text box holds the new code, so it works with
                ' the account that was just picked.
                Case 9
                    txContaMestra.Text = PL1.retorno1
                    lblContaMestra.Caption = PL1.retorno2
                    sBuscaContaMestra()

                Case 10
                    txCodStatus.Text = PL1.retorno1
                    lblStatus.Caption = PL1.retorno2


            End Select

            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        End If
    End Sub

    ''' <summary>
    ''' Passes the picklist's error code and description to the shared error handler, tagged
    ''' "Picklist", then resets the pointer so a failed lookup does not leave the form looking busy.
    ''' </summary>
    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub


    ''' <summary>
    ''' Each text box Change handler from here down follows the same rule. Changes made while
    ''' lfLoading is nonzero, such as filling fields from a stored record, do not mark the form as
    ''' edited.
    ''' </summary>
    Private Sub txCodAutorizador_Change() Handles txCodAutorizador.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txCodEspecie_Change() Handles txCodEspecie.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txCodFormaPagto_Change() Handles txCodFormaPagto.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txCodFornecedor_Change() Handles txCodFornecedor.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txCodMoeda_Change() Handles txCodMoeda.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    ''' <summary>
    ''' Typing a different plan code makes the current master account invalid, so its fields and
    ''' check boxes are reset. Because this only happens when lfLoading is 0, loading a stored
    ''' record keeps the master account it was saved with.
    ''' </summary>
    Private Sub txCodPlanoContas_Change() Handles txCodPlanoContas.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
            txContaMestra.Text = ""
            lblContaMestra.Caption = ""
            lblAbrangencia.Caption = ""
            lblNatureza.Caption = ""
            ckIdCaracFuncTipoSalar.Value = VBRUN.CheckBoxConstants.vbUnchecked
            ckIdCaracFuncTipoPessoa.Value = VBRUN.CheckBoxConstants.vbUnchecked
            ckIdCaracFuncCodReceb.Value = VBRUN.CheckBoxConstants.vbUnchecked
            ckIdCaracFuncCodMaoObra.Value = VBRUN.CheckBoxConstants.vbUnchecked

        End If
    End Sub

    Private Sub txCodStatus_Change() Handles txCodStatus.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txContaMestra_Change() Handles txContaMestra.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txDenominacao_Change() Handles txDenominacao.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txDiasFlout_Change() Handles txDiasFlout.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txNatDespesa_Change() Handles txNatDespesa.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txNroSeqTitulo_Change() Handles txNroSeqTitulo.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub


    Private Sub txSeriePagamento_Change() Handles txSeriePagamento.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txSiglaAreaGeradora_Change() Handles txSiglaAreaGeradora.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    Private Sub txSiglaPagamento_Change() Handles txSiglaPagamento.Change
        If lfLoading = 0 Then
            If (Not (lfModoEdicao = 1)) Then lfModoEdicao = 2
            sSetBotoesEdit(True)
        End If
    End Sub

    ''' <summary>
    ''' Building the form wires up the designer controls and then groups the individual option and
    ''' command buttons into control arrays. ObjectIsInitializing stays true while this happens.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        opAnexarArqDoc = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opAnexarArqDoc_000, opAnexarArqDoc_001})
        cmdPLst = New VB6ControlArray(Of VB6CommandButton)(New VB6CommandButton() {cmdPLst_010, cmdPLst_001, cmdPLst_009, cmdPLst_008, cmdPLst_002, cmdPLst_003, cmdPLst_004, cmdPLst_005, cmdPLst_007, cmdPLst_006, cmdPLst_000})
        opPagTitulo = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opPagTitulo_001, opPagTitulo_000})
        opSinalFlout = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opSinalFlout_001, opSinalFlout_000})
        opDtPagamento = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opDtPagamento_003, opDtPagamento_002, opDtPagamento_001, opDtPagamento_000})
        opGerTituloHeaderGlobal = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opGerTituloHeaderGlobal_001, opGerTituloHeaderGlobal_000})
        opGerTituloHeader = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opGerTituloHeader_003, opGerTituloHeader_002, opGerTituloHeader_001, opGerTituloHeader_000})
        opGerTitulo = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opGerTitulo_001, opGerTitulo_000})
        Me.ObjectIsInitializing = False
    End Sub

    ''' <summary>
    ''' The Finally block makes sure the base form is disposed even if disposing the components
    ''' container throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
