' Stand-in for the vendor's CRToolBar80: the register toolbar (CRTBAR) that the forms place at their
' top, written from its callers. Each button has a key the forms' Clicado handlers switch on.
' CR_SetBarra takes a mask of one digit a button, in the order Inclui, Edita, Exclui, Salva, Cancela,
' (Ativa/Desativa), Imprime: 0 hides the button, 1 enables it, 2 shows it disabled; a missing digit
' hides it. Sair is always there.
Namespace CRToolBar80

    ''' <summary>The buttons, by the numbers the forms pass (CR_ClicaBotao(7) cancels, 1 includes).</summary>
    Public Enum crEnumTBBotoes
        TB_INCLUI = 1
        TB_NOVO = 1
        TB_ALTERAR = 4
        TB_EDITAR = 4
        tbbAltera = 4
        tbbEdicao = 4
        crAlterar = 4
        crQry = 4
        cr_tb_CHAMA_CONSULTA = 4
        tpBotExcluir = 5
        TB_SALVA = 6
        ' Its one caller (f77EstruturaConta) reads it as "an edit waits to be saved": while it is
        ' active the chart can't change, and closing asks to save and clicks it.
        crbtNovo = 6
        cr_tb_SALVA = 6
        ' Cancel drops the edit and reloads the list: the forms also click it to refresh.
        crCancela = 7
        crCancelar = 7
        BTCancelar = 7
        cr_tb_CANCELA = 7
        TB_ATUALIZA = 7
        Refresh = 7
        CRTBClean = 7
        crCls = 7
        crND = 7
        CRTBTodos = 7
        tbbConsulta = 7
        tbbFechaEdicao = 7
        cr_tb_ATIVADESATIVA = 8
        tpBotCadLog = 8
        crbtSair = 10
    End Enum

    Public Enum crEnumTBBotaoStatus
        cr_tb_BOTAO_ESCONDIDO = 0
        cr_tb_BOTAO_HABILITADO = 1
        tpStatusEnabled = 1
        tpStatusDisabled = 2
    End Enum

    Public Class CRTBAR
        Inherits VBLibrary.VB6UserControl

        ''' <summary>A click on a button, or CR_ClicaBotao; button.Key is the button's key.</summary>
        Public Event Clicado(ByVal button As VBLibrary.VB6Button)

        ' Number, key, caption and mask position of each button (0: not in the mask).
        Private Shared ReadOnly mBotoes(,) As Object = {
            {1, "INCLUI", "Incluir", 1}, {4, "EDITA", "Editar", 2}, {5, "EXCLUI", "Excluir", 3},
            {6, "SALVA", "Salvar", 4}, {7, "CANCELA", "Cancelar", 5}, {8, "ATIVADESATIVA", "Ativar/Desativar", 6},
            {9, "IMPRIME", "Imprimir", 7}, {10, "SAI", "Sair", 0}}

        ' VB6's persistent drawing: the designers set it, Windows Forms draws without it.
        Public AutoRedraw As Boolean
        Private ReadOnly mBarra As New ToolStrip
        Private ReadOnly mItens As New Dictionary(Of Integer, ToolStripButton)

        Public Sub New()
            mBarra.Dock = DockStyle.Fill
            mBarra.GripStyle = ToolStripGripStyle.Hidden
            For i As Integer = 0 To mBotoes.GetUpperBound(0)
                Dim iBotao As Integer = mBotoes(i, 0)
                Dim oItem As New ToolStripButton(CStr(mBotoes(i, 2)))
                oItem.Name = CStr(mBotoes(i, 1))
                oItem.Tag = "Key" & vbCr & oItem.Name
                oItem.Visible = (mBotoes(i, 3) = 0)
                AddHandler oItem.Click, Sub() CR_ClicaBotao(iBotao)
                mItens.Add(iBotao, oItem)
                mBarra.Items.Add(oItem)
            Next
            Controls.Add(mBarra)
        End Sub

        ''' <summary>Sets every button of the mask, e.g. "1222201": 0 hidden, 1 enabled, 2 disabled.</summary>
        Public Sub CR_SetBarra(ByVal pMascara As String)
            For i As Integer = 0 To mBotoes.GetUpperBound(0)
                If mBotoes(i, 3) > 0 Then
                    CR_SetBotao(mBotoes(i, 0), Val("0" & Mid(pMascara, mBotoes(i, 3), 1)))
                End If
            Next
        End Sub

        Public Sub CR_SetBotao(ByVal pBotao As crEnumTBBotoes, ByVal pStatus As crEnumTBBotaoStatus)
            Dim oItem As ToolStripButton = mItens(pBotao)
            oItem.Visible = (pStatus <> crEnumTBBotaoStatus.cr_tb_BOTAO_ESCONDIDO)
            oItem.Enabled = (pStatus = crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
        End Sub

        ''' <summary>True when the button is shown and enabled.</summary>
        Public Function CR_BotaoAtivo(ByVal pBotao As crEnumTBBotoes) As Boolean
            Return mItens(pBotao).Available And mItens(pBotao).Enabled
        End Function

        ''' <summary>Raises Clicado for the button, whatever its state, as the forms' code asks.</summary>
        Public Sub CR_ClicaBotao(ByVal pBotao As crEnumTBBotoes)
            RaiseEvent Clicado(New VBLibrary.VB6Button(mItens(pBotao)))
        End Sub

        ''' <summary>The stand-in has no icons, so the captions always show; without titles they are tooltips too.</summary>
        Public Sub CR_MostraTitulo(ByVal pMostra As Boolean)
            mBarra.ShowItemToolTips = Not pMostra
        End Sub

    End Class

End Namespace
