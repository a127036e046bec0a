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

    Dim lfModoEdicao As Short

    ''' <summary>
    ''' Scope captions, indexed by the account's CaractOrganiz value; they must be filled before
    ''' sBuscaContaMestra runs.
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
    ''' Looks up the master account typed on screen in the chart of accounts and shows its name,
    ''' scope, debit/credit nature and payroll traits.
    ''' </summary>
    Private Sub sBuscaContaMestra()
        On Error GoTo L0

        MousePointer = MousePointerConstants.vbHourglass

        ' The company, chart and master account code must all be set before MontaSet, which loads
        ' the record into oCtaEstr's properties.
        With oCtaEstr
            ' The company comes from the global P_EmpPlnContbl, not from any field on this form.
            .CodEmpresa = P_EmpPlnContbl
            .CodPlanoContas = txCodPlanoContas.Text
            .CodContaEstrutMestra = txContaMestra.Text
            .TotalSet = False
            .MontaSet()

            ' Any nonzero Retorno leaves every label and check box as it was and shows no message,
            ' so a failed lookup can still display the previous account.
            If .Retorno = 0 Then
                lblContaMestra.Caption = .Denominacao
                ' CaractOrganiz is used directly as an index into vtAbrang; a value outside its
                ' bounds raises an error that jumps to L0, leaving the account name already shown
                ' but scope, nature and payroll flags unchanged.
                lblAbrangencia.Caption = vtAbrang(.CaractOrganiz)
                ' Only 1 is shown as debit; every other value, including 0, is shown as credit.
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

L0:
        ' Errors from anywhere in the lookup, including the array index above, are reported here
        ' under the caption "Busca Conta Mestra".
        Call oErr.CR_ExibeErros(Err.Number,
                                Err.Description,
                                CR_ESTADO0,
                                "Busca Conta Mestra", CR_ESTADO0)

        ' The cursor is reset on this path too, so an error never leaves the hourglass showing.
        MousePointer = MousePointerConstants.vbDefault
        Exit Sub
        Resume
    End Sub

    ''' <summary>
    ''' Writes the column headers into row 0 of grFolha; the grid needs at least three columns, and
    ''' the current cell is left at row 0, column 2, so callers must reposition before writing data.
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
    ''' True puts the toolbar in edit mode: save and cancel on, undo and delete off. False swaps all
    ''' four, so the two pairs are never enabled together.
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

End Class
