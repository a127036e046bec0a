' Lists and maintains the entries of one auxiliary table, chosen by CT_CodTabela, in a grid with
' code, denomination, an optional e-mail and an enabled flag. Form_Load lays out the grid and
' field limits for that table and calls sMostraGrid, which fills the grid from oCarDet through
' MontaSet and LeProximo while Retorno stays 0. Grid clicks and toolbar buttons all end in
' CRTBAR1_Clicado. That handler moves lfModoEdicao between 0 (browsing), 1 (new entry) and 2
' (editing), and sends saves and deletions through the same oCarDet. lfLoading is raised while
' code fills the fields, so the change handlers do not take it for a user edit and enable Save.
Option Explicit On
Imports VBLibrary
Imports System.Windows.Forms

Friend Class f77IFCACadastroDetalhe
#Region "Variaveis Locais"

    ''' <summary>
    ''' Single business object shared by listing, loading, saving and deleting, so each caller sets
    ''' CodAssunto and its other inputs again before calling MontaSet, Exclui or Salva.
    ''' </summary>
    Private oCarDet As New o77IFCADetalhe
    'Objeto da Business Class o77IFCADet.Cls para carregar o grid

    Private lsUsrPrivInd As String = ""
    '(.) Privilégios do usuário neste Form
    Private lfModoEdicao As Short
    '(.) Armazena o modo corrente da tela True -Edicao, False - Consulta
    Private lfLoading As Boolean
    '(.) Flag sinalizador de carga
    Private liOrdem As Short
    '(.) Ordem de Classificação
    Private sCodigo As String = ""
    'sCodigo sera utilizda para guardar o Codigo do Cadastro Duplicado ou Selecionado	
    Private sCodEmpTabela As String = ""
    'sCodEmpTabela será utilizada para passar o código da empesa e da tabela de Relacionamento
    Private iTipoRelatorio As Short
    'Variavel com os valores dos relatórios que varia de 1 a 8

#End Region
    ''' <summary>
    ''' Created here and created again at the end of Form_Load, just before its preview size is set
    ''' from the form caption.
    ''' </summary>
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    'Gerenciador de Relatórios
    Private Sub chkDesabilitada_Click() Handles chkDesabilitada.Click
        ' Executa uma dektção ao clicar em desabilitada
        ' Ler oservação no txDenomn_Change
        If Not lfLoading Then
            ' Any user change enables Save and hides Cancel, which leaves ATIVADESATIVA as the way
            ' to drop the edit; lfLoading keeps code-made changes from doing this.
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_SALVA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_ATIVADESATIVA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_CANCELA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_ESCONDIDO)
        End If
    End Sub

    ''' <summary>
    ''' Order matters: oCarDet gets its connection before sMostraGrid reads from it, and the grid
    ''' layout is chosen before the grid is filled.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load
        CR77Lib.setaHelpContextID(Me)
        CR77LibView.CR_s76CenterForm(Me)
        Me.Icon = FMDI.Icon
        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("1222202")

        'CR_s76SetBarra ATENCAO - não mudar esta linha de lugar
        'ao redimensionar uma tela pode estar lançando código
        'que pode ser deletado instruções que estejam entre
        'o CR_s76CenterForm e o CR_s76SetBarra
        With oCarDet
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With
        ' For example, a form width of 9000 gives a status control width of 599.
        Me.stBar_Control.Width = CInt(Me.Width / 15 - 1)
        'Exibe a Denomicação do Assunto
        Me.stBar.Panels.Item(1).Text = CT_DenTabela

        ' Sort order passed to every MontaSet call; it stays 0 in this form.
        liOrdem = 0
        ' This privilege string is checked before consulting, including and deleting.
        lsUsrPrivInd = PE_Priv.CadAux
        'Grid Codigo Denominacao

        sCodEmpTabela = "000"

        ' The alternate-code field stays hidden unless the table case further down turns it on.
        lblAlternativo.Visible = False
        txtCodAlternativo.Visible = False

        'se for cadastro Autoriações Pagto Títulos, possui campo e-mail
        Select Case CT_CodTabela
            ' Only this table has the e-mail column, so Denominação is narrowed to make room and
            ' the edit frame is made taller to show the e-mail box.
            Case "FIN_AUTPAGTIT"
                Me.grCot.Cols = 4
                ' The row count comes from the grid height: a height of 4600 gives 20 rows.
                ' sMostraGrid recomputes it with 235.
                Me.grCot.Rows = grCot.Height / 230
                Me.grCot.FixedAlignment(0) = 5
                Me.grCot.FixedAlignment(1) = 5
                Me.grCot.FixedAlignment(2) = 5
                Me.grCot.FixedAlignment(3) = 5
                Me.grCot.ColWidth(0) = 2000
                Me.grCot.ColWidth(1) = 4400
                Me.grCot.ColWidth(2) = 4000
                Me.grCot.ColWidth(3) = 1000
                With Me.grCot
                    .Row = 0
                    .Col = 0
                    .Text = "Código"
                    .Col = 1
                    .Text = "Denominação"
                    .Col = 2
                    .Text = "E-mail"
                    .Col = 3
                    .Text = "Habilitado"
                End With
                frEdicao.Height = 1515.0!
                txCodigo.Width = 3255.0!
                lblEmail.Visible = True
                txEmail.Visible = True
            Case Else
                Me.grCot.Cols = 4
                Me.grCot.Rows = grCot.Height / 230
                Me.grCot.FixedAlignment(0) = 5
                Me.grCot.FixedAlignment(1) = 5
                Me.grCot.FixedAlignment(2) = 5
                Me.grCot.FixedAlignment(3) = 5
                Me.grCot.ColWidth(0) = 2000
                Me.grCot.ColWidth(1) = 8400
                ' Width 0 hides column 2, so e-mail never shows for other tables even though the
                ' grid keeps four columns.
                Me.grCot.ColWidth(2) = 0
                Me.grCot.ColWidth(3) = 1000
                With Me.grCot
                    .Row = 0
                    .Col = 0
                    .Text = "Código"
                    .Col = 1
                    .Text = "Denominação"
                    .Col = 3
                    .Text = "Habilitado"
                End With
                frEdicao.Height = 1095.0!
                txCodigo.Width = 2000.0!
                lblEmail.Visible = False
                txEmail.Visible = False
        End Select


        ' Sets the code length each table accepts and records a report number from 1 to 8; tables
        ' not listed keep the text box's default length and report 0.
        Select Case CT_CodTabela

            Case "FIN_AUTPAGTIT"
                Me.txCodigo.MaxLength = 30
                iTipoRelatorio = 1
            Case "FIN_STATUSTIT"
                Me.txCodigo.MaxLength = 2
                iTipoRelatorio = 2
            Case "FIN_FORMAPAGTIT"
                Me.txCodigo.MaxLength = 3
                iTipoRelatorio = 3
            Case "FIN_FORNECFIN"
                Me.txCodigo.MaxLength = 17
                iTipoRelatorio = 4
                ' The alternate code appears only when the table has the codAlternativo column and
                ' the customer ID matches; otherwise the box stays hidden, but its text is still
                ' sent to Salva.
                If CR77Lib.oModObj.CR_f77ExisteColunaTabela("FIN_FORNECFIN", "codAlternativo") Then
                    If CR77LibLogin.HSIS.CustomID = "CST0124" Then
                        Me.lblAlternativo.Visible = True
                        Me.txtCodAlternativo.Visible = True
                    End If
                End If
            Case "FIN_NATDESPESA"
                Me.txCodigo.MaxLength = 10
                iTipoRelatorio = 5
            Case "FIN_SERIEPAGTO"
                Me.txCodigo.MaxLength = 2
                iTipoRelatorio = 6
                If CR77Lib.oModObj.CR_f77ExisteColunaTabela("FIN_SERIEPAGTO", "codAlternativo") Then
                    If CR77LibLogin.HSIS.CustomID = "CST0124" Then
                        Me.lblAlternativo.Visible = True
                        Me.txtCodAlternativo.Visible = True
                    End If
                End If
            Case "FIN_SIGLAREAGER"
                Me.txCodigo.MaxLength = 2
                iTipoRelatorio = 7
            Case "FIN_SIGLPAGTIT"
                Me.txCodigo.MaxLength = 2
                iTipoRelatorio = 8
        End Select
        ' Shows and repaints the form first, so it is on screen while sMostraGrid reads the table.
        MyBase.Show(0, Nothing)
        Refresh()
        sMostraGrid()
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        'Criacao do Gerenciador de Relatorios
        Call CR77LibRelats.CR_s77SetRPreviewDim(Report1, Caption)
    End Sub

    Private Sub Form_QueryUnload(ByRef Cancel As Short,
                                 ByRef UnloadMode As Short) Handles MyBase.QueryUnload

        ' Save is enabled only after a user change, so this asks whether to keep unsaved edits.
        ' Yes runs the save and cancels closing; No lets the form close and lose them.
        If CRTBAR1.CR_BotaoAtivo(CRToolBar80.crEnumTBBotoes.cr_tb_SALVA) Then
            If CR77Lib.oErr.CR_Msg(1, vbQuestion + vbYesNo, "Aviso") = vbYes Then
                Me.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.cr_tb_SALVA)
                Cancel = -1
            End If
        End If

    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        'Sub para descarregar o módulo
        On Error Resume Next
        ' Only swaps the mouse pointer; nothing else happens on unload.
        MousePointer = VBRUN.MousePointerConstants.vbHourglass

        MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub grCot_Click() Handles grCot.Click
        With grCot
            .Col = 0
            ' The loader leaves a blank row after the last entry, so clicking it goes to
            ' ATIVADESATIVA, which starts a new entry while browsing.
            If Trim(.Text) = "" Then 'Grid zerado ou sem dados
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.cr_tb_ATIVADESATIVA)
            Else
                'Posiciona grid no cadastro
                sCodigo = .Text
                txCodigo.Text = sCodigo
                ' The selected code is kept in sCodigo for a later EDITA or EXCLUI. ColSel
                ' stretches the selection from column 0 to the last column so the whole row is
                ' marked.
                CRTBAR1.CR_SetBarra("2112101") 'Configura Barra para Consulta
                .ColSel = .Cols - 1
            End If
        End With
    End Sub

    Private Sub grCot_DblClick() Handles grCot.DblClick

        'Grid para montagem
        On Error Resume Next
        ' Without consult privilege the double click does nothing; On Error Resume Next lets any
        ' failure below pass without a message.
        If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.cr_PrivConsulta, 0) Then
            Exit Sub
        End If
        With grCot
            .Col = 0
            If Trim(.Text) = "" Then 'Grid zerado ou sem dados
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.cr_tb_ATIVADESATIVA)
            Else
                sCodigo = grCot.Text
                txCodigo.Text = sCodigo
                ' Goes straight to loading the entry for editing, unlike a single click, which
                ' only selects it.
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.cr_tb_CHAMA_CONSULTA)
            End If
        End With

    End Sub

    Private Sub sMostraGrid()
        'Mostra o grid

        On Error GoTo TrataErro
        MousePointer = VBRUN.MousePointerConstants.vbHourglass
        With grCot
            ' Dropping to one row keeps only the header and erases old data. The row count is then
            ' restored from the height, e.g. 4700 gives 20.
            .Rows = 1 'Limpa o GRID
            .Rows = grCot.Height / 235
        End With

        With oCarDet
            .CodAssunto = CT_CodTabela
            ' TotalSet True asks for every entry of the table; EDITA uses False with a code to
            ' fetch one.
            .TotalSet = True
            .MontaSet(liOrdem)
        End With
        If oCarDet.Retorno = 0 Then
            'Muda o Set do objeto para o grid
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_CANCELA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
            Dim i As Short
            i = 1
            With oCarDet
                ' Each pass writes one entry into row i and calls LeProximo; a nonzero Retorno
                ' ends the loop.
                Do While .Retorno = 0
                    grCot.Row = i
                    grCot.Col = 0
                    grCot.ColAlignment(0) = 5
                    grCot.Text = .Codigo
                    grCot.Col = 1
                    grCot.ColAlignment(1) = 2
                    grCot.Text = .Denominacao
                    If CT_CodTabela = "FIN_AUTPAGTIT" Then
                        grCot.Col = 2
                        grCot.ColAlignment(2) = 2
                        grCot.Text = .Email
                    End If
                    grCot.Col = 3
                    grCot.ColAlignment(3) = 5

                    ' Habilitado 0 is shown as Sim. A checked Desabilitada box stores 1, which is
                    ' shown as Não.
                    If .Habilitado = 0 Then
                        grCot.Text = "Sim"
                    Else
                        grCot.Text = "Não"
                    End If
                    i = i + 1
                    ' Grows the grid one row ahead of the data: after row 19 of a 20-row grid is
                    ' filled, i becomes 20 and Rows becomes 21, so a blank row follows the last
                    ' entry.
                    If i > grCot.Rows - 1 Then grCot.Rows = i + 1
                    .LeProximo()
                Loop
            End With
        End If

Saida:
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        Dim Resp As Short
        ' Errors show a message and resume at Saida so the pointer is restored.
        Resp = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Exibição da Tela", 0)
        Resume Saida

    End Sub

    Private Sub txDenom_Change() Handles txDenom.Change
        ' Implementa detecção do objeto quando o texto é alterado

        If Not lfLoading Then
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_SALVA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_ATIVADESATIVA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_CANCELA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_ESCONDIDO)
        End If
    End Sub

    ''' <summary>
    ''' The e-mail box is visible only for FIN_AUTPAGTIT, but its changes enable Save like any other
    ''' field.
    ''' </summary>
    Private Sub txEmail_Change() Handles txEmail.Change
        If Not lfLoading Then
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_SALVA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_ATIVADESATIVA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_CANCELA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_ESCONDIDO)
        End If
    End Sub

    ''' <summary>
    ''' Reacts like the other fields; this box is visible only for the two tables set up in
    ''' Form_Load.
    ''' </summary>
    Private Sub txtCodAlternativo_Change() Handles txtCodAlternativo.Change
        If Not lfLoading Then
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_SALVA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_ATIVADESATIVA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
            CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_CANCELA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_ESCONDIDO)
        End If
    End Sub

    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo TrataErro
        Select Case button.Key
            Case "SAI"
                VB6Methods.Unload6(Me)
                Exit Sub
            Case "INCLUI", "ATIVADESATIVA", "CANCELA"
                ' INCLUI starts a new entry and CANCELA drops the one edited; ATIVADESATIVA, which
                ' the form clicks on the grid's blank row and shows while an entry is edited, does
                ' the first when nothing is edited and the second otherwise.
                If button.Key = "INCLUI" Or (button.Key = "ATIVADESATIVA" And lfModoEdicao = 0) Then
                    ' Without include privilege nothing changes: the fields and the mode stay as
                    ' they were.
                    If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.priInclusao, 0) Then Exit Sub
                    lfModoEdicao = 1
                Else
                    lfModoEdicao = 0
                End If
                ' lfLoading is raised while clearing so the change handlers do not enable Save for
                ' these code-made changes.
                lfLoading = True
                txCodigo.Text = ""
                txDenom.Text = ""
                txEmail.Text = ""
                txtCodAlternativo.Text = ""
                chkDesabilitada.Value = VBRUN.CheckBoxConstants.vbUnchecked
                lfLoading = False
                ' In browse mode the frame hides and the toolbar and grid are reset; a save or
                ' delete reaches here by clicking CANCELA, which reloads the grid.
                frEdicao.Visible = (lfModoEdicao = 1)
                txCodigo.Enabled = (lfModoEdicao = 1)
                If lfModoEdicao = 1 Then
                    txCodigo.SetFocus()
                    CRTBAR1.CR_SetBotao(CRToolBar80.crEnumTBBotoes.cr_tb_CANCELA, CRToolBar80.crEnumTBBotaoStatus.cr_tb_BOTAO_HABILITADO)
                Else
                    CRTBAR1.CR_SetBarra("1222202")
                    sMostraGrid()
                End If
            Case "EDITA"
                ' The form clicks this button as cr_tb_CHAMA_CONSULTA: the entry picked in the grid
                ' is called up for editing.
                With oCarDet
                    .CodAssunto = CT_CodTabela
                    .Codigo = sCodigo
                    ' TotalSet False with Codigo set fetches just the chosen entry; if Retorno is
                    ' nonzero the form stays as it was.
                    .TotalSet = False
                    .MontaSet(liOrdem)
                    If .Retorno = 0 Then
                        lfLoading = True
                        txCodigo.Text = .Codigo
                        txDenom.Text = .Denominacao
                        txEmail.Text = .Email
                        txtCodAlternativo.Text = .CodAlternativo
                        chkDesabilitada.Value = .Habilitado
                        lfLoading = False
                        lfModoEdicao = 2
                        frEdicao.Visible = True
                        ' While editing, the code cannot be changed, only the other fields.
                        txCodigo.Enabled = False
                        CRTBAR1.CR_SetBarra("2222102")
                    End If
                End With
            Case "EXCLUI"
                If Not CR77Lib.CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivExclui, 0) Then Exit Sub
                ' The confirmation defaults to No.
                If CR77Lib.oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = vbYes Then
                    With oCarDet
                        .CodAssunto = CT_CodTabela
                        ' CodEmpresa is the "000" set in Form_Load.
                        .CodEmpresa = sCodEmpTabela
                        .Codigo = sCodigo
                        .Exclui()
                        If .Retorno = 0 Then
                            CR77Lib.oAudit.CR_Registra("Cadastros Auxiliares/" & CT_CodTabela & "/Exclui:" & sCodigo)
                            ' Clicking CANCELA returns to browsing and reloads the grid without
                            ' the deleted entry.
                            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.cr_tb_CANCELA)
                        End If
                    End With
                End If
            Case "SALVA"
                ' Only code and denomination are required; e-mail and alternate code may be blank.
                If Trim(txCodigo.Text) = "" Then
                    CR77Lib.oErr.CR_Msg(13, vbInformation, "Crítica")
                    txCodigo.SetFocus()
                    Exit Sub
                End If
                If Trim(txDenom.Text) = "" Then
                    CR77Lib.oErr.CR_Msg(14, vbInformation, "Crítica")
                    txDenom.SetFocus()
                    Exit Sub
                End If
                ' The hourglass is reset at Saida, which the Select falls through to after a save.
                MousePointer = VBRUN.MousePointerConstants.vbHourglass
                sCodigo = txCodigo.Text
                With oCarDet
                    .CodAssunto = CT_CodTabela
                    .CodEmpresa = sCodEmpTabela
                    .Codigo = sCodigo
                    .Denominacao = txDenom.Text
                    .Email = txEmail.Text
                    .CodAlternativo = txtCodAlternativo.Text
                    ' A checked box stores 1 and an unchecked box stores 0.
                    .Habilitado = chkDesabilitada.Value
                    ' lfModoEdicao 1 inserts and 2 updates; Retorno 15 or 45 is shown as its message.
                    .Salva(lfModoEdicao)
                    ' Retorno 1 or 2 shows nothing and leaves the form in edit mode.
                    If .Retorno > 2 Then
                        CR77Lib.oErr.CR_Msg(.Retorno, vbCritical, "Atualização")
                    ElseIf .Retorno = 0 Then
                        ' The audit text names the table and code, e.g. Cadastros
                        ' Auxiliares/FIN_STATUSTIT/Inclui:01 for a new entry with code 01.
                        CR77Lib.oAudit.CR_Registra("Cadastros Auxiliares/" & CT_CodTabela & IIf(lfModoEdicao = 1, "/Inclui:", "/Edita:") & sCodigo)
                        CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.cr_tb_CANCELA)
                    End If
                End With
        End Select

Saida:
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        ' Any error shows its message, then Saida restores the pointer.
        CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Saida

    End Sub

End Class
