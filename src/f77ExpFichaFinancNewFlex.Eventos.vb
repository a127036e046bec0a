' Gathers the filter choices and saved queries for a financial-record export screen, and runs it
' from toolbar events. Form_Load fills every selection list and reads module options that decide
' between the Lotação and GPS layouts. The Lotação/GPS choice, held in iMetodoRateio, then governs
' which break checkboxes OptMod_Click enables. The picklist PL1 is opened by cmdPlst_Click and
' answers through PL1_Change or PL1_TrapError, which also restore the mouse pointer set on
' opening. Saved queries live in o76InformacaoAlvo and are edited in FrameSalvaCons through the
' second toolbar, with iInclusao marking whether a new code is being created.
Option Strict Off
Option Explicit On

Imports ADODB

Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Imports VBLibrary.VB6Methods

Partial Friend Class f77ExpFichaFinancNewFlex
    Inherits VB6Form

    Dim Sql As String = ""
    ''' <summary>
    ''' Declared with upper bound 12, so the array holds 13 slots, indexes 0 to 12.
    ''' </summary>
    Dim vtMes(12) As String
    Dim nomeFilial As String = "", CodLotacao As String = "", NomeLotacao As String = "", NomeFunc As String = ""
    Dim Empresa As String = ""
    Dim EmpSel As String = ""
    ''' <summary>
    ''' Created here and created again in Form_Load before CR_s77SetRPreviewDim configures it.
    ''' </summary>
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    ''' <summary>
    ''' Clears every filter list, the person selection and the loaded query name, then reselects the
    ''' first company, so the screen returns to a neutral state before a query is loaded or the
    ''' model changes.
    ''' </summary>
    Private Sub cmdInicializaFiltros_Click() Handles cmdInicializaFiltros.Click
        cmdDesmEmpTodos_Click()
        CmdDesmSit_Click()
        cmdDesMO_Click()
        cmdDesmFilTodos_Click()
        cmdDesmCrgTodos_Click()
        cmdDesmLotacTodos_Click()
        cmdDesmTpPess_Click()
        CmdDesTodos_Click()
        cmdDesmTimeTodos_Click()
        cmdDesmCodRecebTodos_Click()
        CRMATR1.CR_Reset()
        ' -1 is the same value CRMATR1_Resposta stores when no person was chosen.
        lCodPessoa = -1

        ' Seleciona 1ª empresa.
        lstEmpresa.Selected(0) = True
        ' apaga codigo e nome da consulta selecionada
        TxCodConsulta.Text = ""
        TxNomeConsulta.Text = ""
        '' Apaga os filtros do "Extra".
        Do
            ' Each pass selects only the current first item of the extra list and hands it to
            ' cmdAdicionaOuRemove_Click(1). Continue Do then restarts this For from index 0 with a
            ' freshly read ListCount, so Exit Do is reached only when the For body does not run at
            ' all, that is, once lstCampos(1) is empty.
            For i As Short = 0 To lstCampos(1).ListCount - 1 Step 1
                lstCampos(1).Selected(i) = True
                cmdAdicionaOuRemove_Click(1)
                Continue Do
            Next
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Configures the shared picklist PL1 for the caller's index and opens it; the answer arrives
    ''' later in PL1_Change, keyed by the same Indice. Only indexes 0 and 2 set up a source; any
    ''' other index opens PL1 with whatever settings it already had.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)

        ' The hourglass stays on until PL1_Change or PL1_TrapError resets it.
        MousePointer = VBRUN.MousePointerConstants.vbHourglass   'Ampulheta
        PL1.Tipo = CRPLst80.crEnumTipoPickList.crTPLStControl
        PL1.Indice = Index
        Select Case Index
            Case 0                  ' Picklist para selecionar Grupo de Rubricas.
                PL1.Titulo = "Grupos de Rubricas"
                PL1.Campo1 = "grpCodGrupo"
                PL1.Campo2 = "grpDenominacao"
                PL1.Sql = "GRUPO"
                PL1.SqlOrdCod = "ORDER BY grpCodGrupo ASC"
                PL1.SqlOrdAlfa = "ORDER BY grpDenominacao ASC"
            Case 2                  ' Picklist para selecionar Consultas Predefinidas.
                PL1.Titulo = "Consultas Predefinidas"
                PL1.Campo1 = "griCodInfAlvo"
                PL1.Campo2 = "griDenominacao"
                ' 55 matches the TipoBanco given to o76InformacaoAlvo in Form_Load, so the
                ' picklist lists only queries saved by this screen's storage object.
                PL1.Sql = "GRL_INFOR_ALVO_N where griTipoBanco = " & 55
                PL1.SqlOrdCod = " ORDER BY griCodInfAlvo"
                PL1.SqlOrdAlfa = " ORDER BY griDenominacao"
        End Select

        PL1.Ativa()

    End Sub


    '' --------------------------------------------------------------------------------

    Private Sub cmdSalvaCons_Click() Handles cmdSalvaCons.Click

        ' Shows the save-query frame over the form, preloaded with the query currently in use. Its
        ' name box stays locked until INCLUI is pressed on the second toolbar.
        FrameSalvaCons.Top = 3060
        FrameSalvaCons.Left = 720
        FrameSalvaCons.Visible = True
        FrameSalvaCons.ZOrder(0)
        CRTBAR2.CR_SetBarra("1022200")
        TxCodigo.Text = TxCodConsulta.Text
        TxNome.Text = TxNomeConsulta.Text
        TxNome.Enabled = False
        sMontaGrid()

        ' Se existir uma consulta selecionada previamente ativa a edição,
        ' senão apenas a exclusão.
        If Trim(TxCodigo.Text) <> "" Then
            CRTBAR2.CR_SetBarra("2011100")
        End If
        ' 0 means the frame is not in inclusion mode; INCLUI on CRTBAR2 sets it to 1 and CANCELA
        ' returns it to 0.
        iInclusao = 0

    End Sub

    Private Sub cmdSelCodRecebTodos_Click() Handles cmdSelCodRecebTodos.Click
        Dim w_i As Short

        ' Hiding the list while every item is selected avoids a repaint per item; it is shown
        ' again once the loop ends.
        lstCodReceb.Visible = False
        For w_i = 0 To lstCodReceb.ListCount - 1
            lstCodReceb.Selected(w_i) = True
        Next
        lstCodReceb.Visible = True
    End Sub

    Private Sub cmdSelCrgTodos_Click() Handles cmdSelCrgTodos.Click
        Dim w_i As Short

        lstCargo.Visible = False
        For w_i = 0 To lstCargo.ListCount - 1
            lstCargo.Selected(w_i) = True
        Next
        lstCargo.Visible = True
    End Sub

    Private Sub cmdSelEmpTodos_Click() Handles cmdSelEmpTodos.Click
        Dim w_i As Short

        lstEmpresa.Visible = False
        For w_i = 0 To lstEmpresa.ListCount - 1
            lstEmpresa.Selected(w_i) = True
        Next
        lstEmpresa.Visible = True
    End Sub

    Private Sub cmdSelFilTodos_Click() Handles cmdSelFilTodos.Click
        Dim w_i As Short

        lstFilial.Visible = False
        For w_i = 0 To lstFilial.ListCount - 1
            lstFilial.Selected(w_i) = True
        Next
        lstFilial.Visible = True

    End Sub

    Private Sub cmdSelLotacTodos_Click() Handles cmdSelLotacTodos.Click
        Dim w_i As Short

        lstLotac.Visible = False
        For w_i = 0 To lstLotac.ListCount - 1
            lstLotac.Selected(w_i) = True
        Next
        lstLotac.Visible = True

    End Sub

    Private Sub cmdSelMO_Click() Handles cmdSelMO.Click
        Dim i As Short

        ' Unlike the lists above, this one stays visible while items are selected.
        For i = 0 To LstMO.ListCount - 1
            LstMO.Selected(i) = True
        Next

    End Sub

    Private Sub CmdSelSit_Click() Handles CmdSelSit.Click
        Dim i As Short

        For i = 0 To LstSit.ListCount - 1
            LstSit.Selected(i) = True
        Next

    End Sub

    Private Sub cmdSelTimeTodos_Click() Handles cmdSelTimeTodos.Click
        Dim w_i As Short

        lstTime.Visible = False
        For w_i = 0 To lstTime.ListCount - 1
            lstTime.Selected(w_i) = True
        Next
        lstTime.Visible = True
    End Sub

    Private Sub CmdSelTodos_Click() Handles CmdSelTodos.Click
        Dim K As Short

        For K = 0 To lstTpFolha.ListCount - 1
            lstTpFolha.Selected(K) = True
        Next K

    End Sub

    Private Sub cmdSelTpPess_Click() Handles cmdSelTpPess.Click
        Dim K As Short

        For K = 0 To lstTpPess.ListCount - 1
            lstTpPess.Selected(K) = True
        Next K
    End Sub

    Private Sub cmdTodDes2_Click(ByRef Index As Short)
        ' The shared helper clears every item of the chosen field list; cmdTodSel2_Click passes
        ' True to select all instead.
        B_FuncoesExpFichaFinanc.CR_sExpFFMarcaDesmarcaTodos(Me.lstCampos(Index), False)
    End Sub

    Private Sub cmdTodSel2_Click(ByRef Index As Short)
        B_FuncoesExpFichaFinanc.CR_sExpFFMarcaDesmarcaTodos(Me.lstCampos(Index), True)
    End Sub

    Private Sub CRMATR1_Erro(ByVal CodErro As Integer, _
        ByVal Descricao As String, _
        ByVal Onde As String, _
        ByVal Tipo As Short) Handles CRMATR1.Erro

        Dim w_i As Short

        ' The return value is taken but not used, so the error is only displayed.
        w_i = CR77Lib.oErr.CR_ExibeErros(CodErro, Descricao, vbCritical, "Seleção de Matrícula", Tipo)

    End Sub

    Private Sub CRMATR1_Resposta(ByVal Status As Boolean) Handles CRMATR1.Resposta

        DoEvents6()

        ' A True status copies the chosen person's code; otherwise -1 marks that no single person
        ' filters the export.
        If Status Then
            lCodPessoa = CRMATR1.CR_oCodPessoa
        Else
            lCodPessoa = -1
        End If

    End Sub

    ' ----------------------------------------------------------------------------
    ' Restante do Form
    ' ----------------------------------------------------------------------------

    Private Sub CRTBAR1_Clicado(ByVal button As VB6Button) Handles CRTBAR1.Clicado

        ' With Resume Next, an error inside either action is skipped silently.
        On Error Resume Next

        Select Case button.Key
            Case "SAI"
                Unload6(Me)
            Case "IMPRIME"
                cmdGerar_Click(1)
        End Select

    End Sub


    ''' <summary>
    ''' Handles the save-query frame's toolbar. Errors jump to TrataErro, where choosing Ignore
    ''' resumes after the failing line; any other answer leaves through FimSub, which restores the
    ''' pointer.
    ''' </summary>
    Private Sub CRTBAR2_Clicado(ByVal button As VB6Button) Handles CRTBAR2.Clicado

        On Error GoTo TrataErro

        Dim W_iRetorno As Short

        Select Case button.Key

            Case "SAI"
                FrameSalvaCons.Visible = False
                Exit Sub

            Case "INCLUI"
                ' The next free code comes from the storage object, and only in this mode is the
                ' name box editable.
                iInclusao = 1
                TxCodigo.Text = o76InformacaoAlvo.ConsultaProxIncl()
                TxNome.Enabled = True
                TxNome.SetFocus()
                CRTBAR2.CR_SetBarra("2021100")

            Case "EXCLUI"
                If Trim(TxCodigo.Text) = "" Then
                    MsgBox6("Selecione uma consulta para a exclusão", vbCritical, "Crítica")
                    Exit Sub
                Else

                    ' The stored query is removed only on a Yes; CR_ClicaBotao(7) runs either way.
                    If CR77Lib.oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = vbYes Then
                        With o76InformacaoAlvo
                            .CodInfAlvo = TxCodigo.Text
                            .Exclui()
                        End With
                    End If
                    CRTBAR2.CR_ClicaBotao(7)
                End If

            Case "EDITA"

            Case "SALVA"
                ' Saving requires both a code and a name; each missing value shows its own message
                ' and stops the save before anything is written.
                If Trim(TxCodigo.Text) = "" Then
                    W_iRetorno = CR77Lib.oErr.CR_Msg(13, vbCritical, "Crítica")
                    Exit Sub
                End If

                If Trim(TxNome.Text) = "" Then
                    W_iRetorno = CR77Lib.oErr.CR_Msg(14, vbCritical, "Crítica")
                    TxNome.SetFocus()
                    Exit Sub
                End If

                'Trata as exclusões/inclusões
                With o76InformacaoAlvo
                    ' The stored clauses are removed before sGravaConsulta writes the current
                    ' choices, so the saved query holds only what is selected now instead of
                    ' adding to its old clauses.
                    .CodInfAlvo = TxCodigo.Text
                    .ExcluiClausula()
                End With
                Call sGravaConsulta()

                CRTBAR2.CR_ClicaBotao(7)
                CRTBAR2.CR_ClicaBotao(1)

            Case "CANCELA"

                ' Leaves inclusion mode, clears and locks the edit boxes, then rebuilds the grid
                ' of saved queries.
                iInclusao = 0
                TxCodigo.Text = ""
                TxNome.Text = ""
                TxNome.Enabled = False

                CRTBAR2.CR_SetBarra("1022200")
                sMontaGrid()

        End Select

FimSub:

        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:

        W_iRetorno = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Sub: CRTBAR2_Clicado - Botão: " & button.Key, 0)
        If W_iRetorno = vbIgnore Then Resume Next

        Resume FimSub
        Resume

    End Sub


    ''' <summary>
    ''' Order matters here: the picklist needs its connection before it opens, and the option lists
    ''' need the company list filled before sListaFilial, sListaLotacao and sListaCargo run.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load

        Call setaHelpContextID(Me)
        Dim sArgRet As String = ""
        Me.Icon = CR77LibView.FMDI.Icon
        Me.Top = 50
        Me.Left = 50

        'Picklist Ctb
        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao

        'Barra de ferramentas
        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0000000")

        ' Verifica Parâmetro referente ao método de rateio selecionado no Sistema de Contabilidade
        With CTLib.oOpcMgr
            ' The module number is switched to 6 only to read option 8, then set back to
            ' HSIS.NroModulo so later option reads use this module. For example, a value of "1"
            ' selects 1 (Lotação) and any other value, empty included, selects 2 (GPS).
            .CR_NroModulo = 6
            I_sArgRet = .CR_GetValorOpcao(8)       'Método Rateio
            If I_sArgRet = "1" Then
                iMetodoRateio = 1       'Rateio pela Lotação
            Else
                iMetodoRateio = 2       'Rateio pelo GPS
            End If
            .CR_NroModulo = HSIS.NroModulo

            I_sArgRet = .CR_GetValorOpcao(0)       'Modo de Lançamento
        End With
        ' The title suffix and the break checkboxes follow the method; OptMod_Click applies the
        ' same split again when the model changes.
        If iMetodoRateio = 1 Then
            lblTitulo.Caption = lblTitulo.Caption & "   *** Lotação ***"
            chkQuebraEFG.Enabled = False
        Else
            lblTitulo.Caption = lblTitulo.Caption & "   *** GPS ***"
            chkDesprezaLotacao.Caption = "Despreza Filial/GPS"
            chkIncluiCC.Visible = False
            chkQuebraEFL.Enabled = False
        End If

        Call sCarregaSituacao(LstSit)

        Call sCarregaMaoObra(LstMO)

        Call sCarregaCodRecebimento(lstCodReceb)

        Call sListaTpPess()

        ' Preenche lstTpFolha
        ' Carrega tipos de folha direto da tabela (sem picklist).
        Call CR77Lib.oModObj.CR_sCarregaTpFolPerfil(lstTpFolha, CTLib.F_Opcoes.VincEspFolhaUsr)

        ' Preenche o ListBox lstEmpresa com o nome das empresas
        ' que o usuario tem acesso.
        lstEmpresa.Clear()
        ' Only companies available to the logged-in user and level are listed, and
        ' cmdInicializaFiltros_Click relies on at least one entry to select index 0.
        Call CR_sCarregaEmpresasLstBox(lstEmpresa, HSIS.UsrNome, HSIS.UsrNivel, HSIS.CodEmpresa)

        Call sListaFilial()

        Call sListaLotacao()

        Call sListaCargo()


        ' Inicializa o CRMATR.
        With MATRIC
            .Cadastro = CRSelMat80.crEnumTipoCadastro.crTCadFunc
            .Pessoa = CRSelMat80.crEnumTipoPessoa.crTPessFisica
            .Situacao = CRSelMat80.crEnumUltimaSituacao.crTUltSitAtiva
            .PermiteSelecao = True
            .TituloQuadro = "Emissão Individual"
        End With

        ' MATRIC is configured above before CRLibMatric starts CRMATR1, so the selector opens
        ' filtered to active individual employees.
        Call CRLibMatric.CR_fStartMATRIC(CRMATR1)

        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        Call CR_s77SetRPreviewDim(Report1, "Exportação Rateio por Movimento")

        'Seta o número do processo de geração sendo ativado 
        I_ProcGeracaoAtivo = (I_ProcGeracaoAtivo + 1)

        ' Option 13 of module 6 switches the project/activity split: "1" loads lstTime, while any
        ' other value hides tab 8 and leaves iRateioProjetoAtividade at 0.
        Call CR77Lib.oFAD.CR_fGetOpcaoModulo(6, 13, sArgRet)  ' Projeto/Ativ
        If Trim(sArgRet) = "1" Then ' Habilitado "1"
            iRateioProjetoAtividade = 1
            ' Preenche lstTime
            Call sCarregaTime(lstTime)
        Else
            ' Mantem oculta a aba de Projeto/Atividade.
            SSTab1.TabVisible(8) = False
            iRateioProjetoAtividade = 0
        End If

        ' The field structure is built before sCarregaCampos fills lstCampos(0), which depends on
        ' it.
        vEstruturaCampos = B_FuncoesExpFichaFinanc.CR_fExpFFMontaEstruturaCampos(Me, 0)
        Call sCarregaCampos(lstCampos(0))

        o76InformacaoAlvo = New o76InformacaoAlvo
        With o76InformacaoAlvo
            .BD = HSIS.BDConexao
            .TpBanco = HSIS.BDClasse
            .TipoBanco = 55
        End With

    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        On Error Resume Next

        ' Balances the increment made in Form_Load, so the shared count of active generation forms
        ' drops when this form closes.
        I_ProcGeracaoAtivo = (I_ProcGeracaoAtivo - 1)

    End Sub


    Private Sub Grid_Click() Handles Grid.Click

        ' Column 0 holds the query code and column 1 its name. A blank code clears both boxes;
        ' otherwise the selected row is read into TxCodigo and TxNome.
        Grid.Col = 0

        If Grid.Text = "" Then

            TxCodigo.Text = ""
            TxNome.Text = ""
            CRTBAR2.CR_SetBarra("1022200")


        Else

            Grid.Row = Grid.RowSel
            TxCodigo.Text = Grid.Text
            Grid.Col = 1
            TxNome.Text = Grid.Text
            CRTBAR2.CR_SetBarra("2011100")

        End If

    End Sub


    ''' <summary>
    ''' The flag is consumed by SSTab1_Click, which reloads the dependent lists once the user moves
    ''' to another tab.
    ''' </summary>
    Private Sub lstEmpresa_Click() Handles lstEmpresa.Click
        ' Necessário pois a 2ª SSTab é global.
        iSelEmpresa = 1
    End Sub

    Private Sub MskCompet_GotFocus() Handles mskCompet.GotFocus
        ' The mask is applied on focus and accepts four digits, a literal slash, then two digits.
        mskCompet.Mask = "####\/##"

    End Sub

    Private Sub mskCompetFinal_GotFocus() Handles mskCompetFinal.GotFocus
        mskCompetFinal.Mask = "####\/##"
    End Sub

    ''' <summary>
    ''' Index 0 enables the alphabetical and ignore options, turns off every break checkbox and
    ''' enables tab 10. Any other index does the reverse, then checks EFL under Lotação (method 1)
    ''' or EFG under GPS as the default break. Both paths reset the filters unless the form is still
    ''' loading.
    ''' </summary>
    Private Sub OptMod_Click(ByRef Index As Short)
        If Index = 0 Then
            chkAlfa.Enabled = True
            chkAlfa.Value = VBRUN.CheckBoxConstants.vbChecked
            chkQuebraEFL.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkQuebraEF.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkQuebraE.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkQuebraEFG.Value = VBRUN.CheckBoxConstants.vbUnchecked

            chkQuebraEFL.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkQuebraEF.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkQuebraE.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkQuebraEFG.Value = VBRUN.CheckBoxConstants.vbUnchecked

            chkQuebraEFL.Enabled = False
            chkQuebraEF.Enabled = False
            chkQuebraE.Enabled = False
            chkQuebraEFG.Enabled = False
            chkDesprezaFilial.Enabled = True
            chkDesprezaLotacao.Enabled = True
            chkIncluiCC.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkIncluiCC.Enabled = False
            SSTab1.TabEnabled(10) = True
        Else
            chkAlfa.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkAlfa.Enabled = False
            chkDesprezaFilial.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkDesprezaFilial.Enabled = False
            chkDesprezaLotacao.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkDesprezaLotacao.Enabled = False

            If iMetodoRateio = 1 Then
                chkQuebraEFL.Value = VBRUN.CheckBoxConstants.vbChecked
            Else
                chkQuebraEFL.Value = VBRUN.CheckBoxConstants.vbUnchecked
            End If
            chkQuebraEF.Value = VBRUN.CheckBoxConstants.vbUnchecked
            chkQuebraE.Value = VBRUN.CheckBoxConstants.vbUnchecked
            If iMetodoRateio = 1 Then
                chkQuebraEFG.Value = VBRUN.CheckBoxConstants.vbUnchecked
            Else
                chkQuebraEFG.Value = VBRUN.CheckBoxConstants.vbChecked
            End If

            chkQuebraEFL.Enabled = True
            chkQuebraEF.Enabled = True
            chkQuebraE.Enabled = True
            chkQuebraEFG.Enabled = True
            chkIncluiCC.Enabled = True

            ' The extra list is emptied because its entries apply only to the other model.
            Call lstCampos(1).Clear() ' Limpa o List Box do extra se esta mudando de Modelo.
            SSTab1.TabEnabled(10) = False
            If iMetodoRateio = 1 Then
                chkQuebraEFG.Enabled = False
                chkQuebraEFL.Enabled = True
                chkIncluiCC.Visible = True
            Else
                chkIncluiCC.Visible = False
                chkQuebraEFG.Enabled = True
                chkQuebraEFL.Enabled = False
            End If

        End If
        ' Reinicializa os filtros.
        If Not lfLoading Then Call cmdInicializaFiltros_Click()

    End Sub

    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        ' A False status means the picklist closed with no choice, so only the pointer is reset.
        If Status Then

            Select Case Indice
                Case 0
                    vrCodGrupo = PL1.Retorno1
                    txDenomGrupo.Text = PL1.Retorno2
                Case 2  ' Consultas predefinidas.
                    ' Inicializa os filtros antes de carregar a consulta.
                    Call cmdInicializaFiltros_Click()

                    TxCodConsulta.Text = PL1.Retorno1
                    TxNomeConsulta.Text = PL1.Retorno2
                    Call sCarregaCampos(lstCampos(0))
                    Call sMarcaOpcoes()
                    iSelEmpresa = 0
            End Select
        End If

        MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub


    Private Sub PL1_TrapError(ByVal Tipo As Short, _
                               ByVal CodErro As Integer, _
                               ByVal Descricao As String, _
                               ByVal OndeOcorreu As String) Handles PL1.TrapError

        ' The pointer is restored here too, since cmdPlst_Click left it as an hourglass.
        CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, vbCritical, "Picklist")
        MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub SSTab1_Click(ByRef PreviousTab As Short) Handles SSTab1.Click
        ' Rebuilds the lists that depend on the company choice only after lstEmpresa was clicked.
        ' Cargo and lotação are reloaded only when their P_Emp values differ from "000"; the
        ' filial list is always rebuilt.
        If iSelEmpresa = 1 Then
            Call sListaFilial()
            If P_EmpCargo <> "000" Then Call sListaCargo()
            If P_EmpLotac <> "000" Then Call sListaLotacao()
            iSelEmpresa = 0
        End If
    End Sub

    ''------------------------------------------------------------------------------------
    Private Function fGetBancoNroAgNomAg(ByRef pCodBanco As String, ByRef sCodBanco As String, ByRef sNroAgencia As String, ByRef sNomeAgencia As String) As Boolean
        ' Looks up one bank agency by its code and returns the bank code, agency number and name
        ' through the ByRef arguments.
        Dim voTmpRst As ADODB.Recordset
        Dim vSQL As String
        Dim Resp As Short

        On Error GoTo Erro_Pesquisa
        vSQL = "SELECT bcoCodBanco, bcoNroAgenciaDigito, bcoNomeAgencia"
        ' Outputs are emptied first, so a code with no matching row leaves all three as empty
        ' strings.
        sCodBanco = ""
        sNroAgencia = ""
        sNomeAgencia = ""
        vSQL = vSQL & " FROM "
        vSQL = vSQL & "BANCO_AGENCIA"
        vSQL = vSQL & " WHERE "
        ' Single quotes are doubled inside the literal; for example, A'1 becomes 'A''1'.
        vSQL = vSQL & "bcoCodBancoAgencia = '" & Replace(pCodBanco, "'", "''") & "'"

        voTmpRst = HSIS.BDConexao.Execute(vSQL)

        If Not voTmpRst.EOF Then
            ' Only the first row is read, and prefixing "" turns a database Null into an empty
            ' string.
            sCodBanco = "" & voTmpRst.Fields("bcoCodBanco").Value
            sNroAgencia = "" & voTmpRst.Fields("bcoNroAgenciaDigito").Value
            sNomeAgencia = "" & voTmpRst.Fields("bcoNomeAgencia").Value
        End If

Fechar_Recordset:
        If Not voTmpRst Is Nothing Then voTmpRst.Close()
        voTmpRst = Nothing
        Exit Function

Erro_Pesquisa:
        Resp = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Func: fGetBancoNroAgNomAg")
        ' Ignore resumes at the line after the failure; any other answer closes the recordset and
        ' leaves.
        If Resp = Windows.Forms.DialogResult.Ignore Then Resume Next
        Resume Fechar_Recordset
    End Function
    ''------------------------------------------------------------------------------------
    Private Function fBuscaUnidadeNegocio(ByRef pCodEmpresa As String, _
                                        ByRef pCodLotacao As String, _
                                        ByRef rCodUnidade As String, _
                                        ByRef rDenomincao As String) As Boolean
        ' Finds the business unit for a company and lotação by joining the company descriptor to
        ' the unit-to-lotação link and then to the unit table. Both unit code and company-lotação
        ' code must match in the last join.
        Dim voTmpRst As ADODB.Recordset
        Dim sSQL As String
        Dim iResp As Short

        On Error GoTo Erro_Pesquisa
        sSQL = "SELECT UNIDADE_NEGOCIO.CodUnidade, UNIDADE_NEGOCIO.Denominacao"
        rCodUnidade = ""
        rDenomincao = ""
        sSQL = (sSQL + " FROM ")
        sSQL = (sSQL + "(")
        sSQL = (sSQL + "(")
        ' The join on dcrCodEmpLotac maps the company to the company code used by the lotação link
        ' table.
        sSQL = (sSQL + "EMPRESA_DESCRITOR INNER JOIN UNIDADE_NEGOCIO_X_LOTACAO ON EMPRESA_DESCRITOR.dcrCodEmpLotac = UNIDADE_NEGOCIO_X_LOTACAO.CodEmpresaLotacao")
        sSQL = (sSQL + ") ")
        sSQL = (sSQL + "INNER JOIN UNIDADE_NEGOCIO ON UNIDADE_NEGOCIO_X_LOTACAO.CodUnidade = UNIDADE_NEGOCIO.CodUnidade")
        sSQL = (sSQL + " AND UNIDADE_NEGOCIO_X_LOTACAO.CodEmpresaLotacaoUnidade = UNIDADE_NEGOCIO.CodEmpresaLotacao")
        sSQL = (sSQL + ") ")
        sSQL = (sSQL + " WHERE EMPRESA_DESCRITOR.dcrCodEmpresa = '" + Replace(pCodEmpresa, "'", "''") + "'")
        sSQL = (sSQL + " AND UNIDADE_NEGOCIO_X_LOTACAO.CodLotacao = '" + Replace(pCodLotacao, "'", "''") + "'")

        voTmpRst = HSIS.BDConexao.Execute(sSQL)

        ' For example, company 01 with lotação 10 and one matching link returns that unit's code
        ' and name, while no match leaves both empty and the function still returns True.
        If Not voTmpRst.EOF Then
            rCodUnidade = ("" & voTmpRst.Fields("CodUnidade").Value)
            rDenomincao = ("" & voTmpRst.Fields("Denominacao").Value)
        End If

        fBuscaUnidadeNegocio = True

Fechar_Recordset:
        If (Not (voTmpRst) Is Nothing) Then voTmpRst.Close()
        voTmpRst = Nothing
        Exit Function

Erro_Pesquisa:
        iResp = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "fBuscaUnidadeNegocio")
        If iResp = Windows.Forms.DialogResult.Ignore Then Resume Next
        ' An error answered with anything but Ignore returns False with the outputs as they were
        ' when the error occurred.
        fBuscaUnidadeNegocio = False
        Resume Fechar_Recordset

    End Function
End Class
