' Maintains the company's list of accounting history codes and denominations: a two-column grid
' lists them, two text boxes edit one entry, and toolbar buttons include, edit, delete, save,
' cancel and print. Reading, saving and deleting entries go through the single oHistCtbl object,
' which takes CodEmpresa, CodHistorico and Denominacao as inputs and reports success as a Retorno
' of zero. Form_Load must give that object its connection before the first sMostraGrid call.
' liModoEdicao carries the mode chosen by INCLUI or EDITA into Salva, and lfLoading lets grid
' clicks fill the boxes without the Change handler resetting the toolbar.
Imports VB = Microsoft.VisualBasic

'----------------------------------------------------------------
Partial Friend Class f77HistoricoContabil
    Inherits VBLibrary.VB6Form
    '================================================================================
    'Gerenciamento de Historicos Contabeis
    '================================================================================

    'Declaracao de variaveis
    Dim oHistCtbl As New oHistCtbl

    ''' <summary>
    ''' Privilege indicator for this screen, read from PE_Priv.HistContab on load and passed to the
    ''' CR_f76ChecaUsrPriv check of each guarded action.
    ''' </summary>
    Private lsUsrPrivInd As String = ""
    ''' <summary>
    ''' Report manager used by IMPRIME; Form_Load replaces this instance with a new one before
    ''' setting its preview size.
    ''' </summary>
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    ''' <summary>
    ''' Mode of the pending edit: set to CTLib.I_INCLUI or I_EDITA by the toolbar, reset to I_RNULL
    ''' by CANCELA, and passed to Salva so one save call serves both insert and update.
    ''' </summary>
    Dim liModoEdicao As Short
    ''' <summary>
    ''' True while grid handlers copy a row into the text boxes, so txDenominacao_Change does not
    ''' treat the copy as typing.
    ''' </summary>
    Dim lfLoading As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        MyBase.ObjectIsInitializing = False
    End Sub

    ''' <summary>
    ''' Toolbar actions arrive here by button key. Errors jump to the handler, which shows them and
    ''' resumes at the exit label that restores the normal pointer.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo Err_CRTBAR1_Clicado

        Dim lsSQL As String = ""

        Select Case button.Key

            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

            Case "INCLUI"
                ' A guarded action stops here when the privilege check returns False.
                If CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PRIV_INCLUI, 0) = False Then Exit Sub

                frEdicao.Enabled = True
                frEdicao.Caption = "Inclusão"
                txCodHistorico.Text = ""
                txDenominacao.Text = ""
                ' Insert mode empties both boxes and unlocks the code box so a new code can be
                ' typed.
                liModoEdicao = CTLib.I_INCLUI
                txCodHistorico.Enabled = True
                txCodHistorico.SetFocus()

                CRTBAR1.CR_SetBarra("2222102")

            Case "EDITA"
                If CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PRIV_EDITA, 0) = False Then Exit Sub
                frEdicao.Enabled = True
                frEdicao.Caption = "Edição"
                liModoEdicao = CTLib.I_EDITA
                ' The code stays locked while editing, so Salva receives the code of the row
                ' loaded from the grid.
                txCodHistorico.Enabled = False
                CRTBAR1.CR_SetBarra("2222101")

            Case "EXCLUI"
                If CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivExclui, 0) = False Then Exit Sub

                ' Before deleting, the query looks for accounts of the current company that use
                ' this history code. Val turns the box text into a number ("12a" gives 12, empty
                ' gives 0), and the company code has its quotes doubled for the SQL literal.
                lsSQL = "SELECT ccoCodComplHistorico FROM CONTA_CONTABIL "
                lsSQL = lsSQL & " WHERE ccoCodEmpresa = '" & Replace(P_EmpPlnContbl, "'", "''") & "'"
                lsSQL = lsSQL & " AND ccoCodHistorico=" & CStr(Val(txCodHistorico.Text))

                ' When CR_fNaoPodeExcluir returns True the delete is abandoned.
                If oModObj.CR_fNaoPodeExcluir(lsSQL, "Conta Contábil") Then
                    Exit Sub
                End If

                If oErr.CR_Msg(CR_MSG012, CR_MSG292, "Exclusão") = vbYes Then
                    With Me.oHistCtbl
                        ' From here to the end of the procedure errors are skipped instead of
                        ' reaching Err_CRTBAR1_Clicado, so only Retorno decides whether the delete
                        ' is audited and the grid refreshed.
                        On Error Resume Next
                        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
                        .CodEmpresa = P_EmpPlnContbl
                        .CodHistorico = CShort(txCodHistorico.Text)
                        .Exclui()
                        If .Retorno = 0 Then
                            oAudit.CR_Registra("Históricos Contábeis/Exclui:" & txCodHistorico.Text)
                            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_ATUALIZA)
                        End If
                        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                    End With
                End If

            Case "SALVA"
                ' Checks run in order and stop at the first failure, focusing the box at fault:
                ' empty code, then a code of "0" or not numeric, then empty denomination. A code
                ' such as " 7 " passes after trimming; a numeric code beyond the Short range, such
                ' as 40000, passes these checks but makes CShort raise an error that the handler
                ' reports.
                If VB.Trim(txCodHistorico.Text) = "" Then
                    oErr.CR_Msg(CR_MSG013, CR_MSG064, "Crítica")
                    txCodHistorico.SetFocus()
                    Exit Sub
                ElseIf VB.Trim(txCodHistorico.Text) = "0" Or IsNumeric(txCodHistorico.Text) = False Then
                    oErr.CR_Msg(CR_MSG024, CR_MSG064, "Crítica")
                    txCodHistorico.SetFocus()
                    Exit Sub
                ElseIf VB.Trim(txDenominacao.Text) = "" Then
                    oErr.CR_Msg(CR_MSG014, CR_MSG064, "Crítica")
                    txDenominacao.SetFocus()
                    Exit Sub
                End If

                Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

                With Me.oHistCtbl
                    .CodEmpresa = P_EmpPlnContbl
                    .CodHistorico = CShort(txCodHistorico.Text)
                    .Denominacao = txDenominacao.Text
                    .Salva(liModoEdicao)
                    Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                    ' Only a zero Retorno is audited and refreshes through TB_ATUALIZA; on failure
                    ' the boxes keep what was typed.
                    If .Retorno = 0 Then
                        ' The audit entry names the mode: saving code 12 in edit mode logs
                        ' "Históricos Contábeis/Edita:12".
                        oAudit.CR_Registra("Históricos Contábeis/" & (If(liModoEdicao = CTLib.I_INCLUI, "Inclui:", "Edita:")) & txCodHistorico.Text)
                        CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_ATUALIZA)
                    End If

                End With

            ' Returns the screen to browsing: mode cleared, edit frame disabled and emptied,
            ' toolbar set to the same state as on load, and grid reloaded.
            Case "CANCELA"
                liModoEdicao = CTLib.I_RNULL
                frEdicao.Caption = "..."
                frEdicao.Enabled = False
                txCodHistorico.Text = ""
                txDenominacao.Text = ""
                CRTBAR1.CR_SetBarra("1222201")
                sMostraGrid()

            Case "IMPRIME"
                If CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PRIV_IMPRIME, 0) = False Then Exit Sub

                Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

                ' Logs on with the stored connection data, passes the company name as NomEmpr with
                ' quotes doubled, and resolves the report file through CR_f76MontaNomeExterno.
                Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
                Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 1)
                Report1.ReportFileName = CR_f76MontaNomeExterno("rrhsct", False, 0)

                ' A False result from Action(1) is shown with the report's own error code and
                ' message.
                If Report1.Action(1) = False Then
                    Dim lsTmp As Short
                    lsTmp = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
                End If

        End Select

' Reached both by the normal end of the Select and by Resume from the handler, so the pointer is
' reset on both paths.
Exit_CRTBAR1_Clicado:

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Err_CRTBAR1_Clicado:

        Dim lsTmp1 As Short
        lsTmp1 = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)

        Resume Exit_CRTBAR1_Clicado

    End Sub

    ''' <summary>
    ''' Load order matters: oHistCtbl needs BD and TipoBanco before sMostraGrid queries it.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load

        CR_f76Setaform(Me)

        Me.Icon = FMDI.Icon

        lsUsrPrivInd = PE_Priv.HistContab
        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("1222201")
        Me.oHistCtbl.BD = HSIS.BDConexao
        Me.oHistCtbl.TipoBanco = HSIS.BDClasse

        Me.Left = 45
        Me.Top = 45

        'Montagem do grid
        grCot.Cols = 2
        ' Rows are sized to fill the visible grid at 230 units each (a height of 2300 gives 10
        ' rows, row 0 being the header); sMostraGrid adds rows past that.
        grCot.Rows = grCot.Height / 230
        grCot.set_FixedAlignment(0, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        grCot.set_FixedAlignment(1, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        grCot.set_ColWidth(0, 1000)
        grCot.set_ColWidth(1, 5220)
        grCot.Row = 0
        grCot.Col = 0
        grCot.Text = "Código"

        grCot.Col = 1
        grCot.Text = "Denominação"

        ' For customer ID CST0015 the denomination box accepts up to 100 characters.
        If (HSIS.CustomID = "CST0015") Then
            txDenominacao.MaxLength = 100
        End If

        sMostraGrid()

        'Configuração do objeto de relatório
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR_s77SetRPreviewDim(Report1, Me.Text)

    End Sub

    ''' <summary>
    ''' Only switches the pointer to hourglass and back; Cancel is never set here.
    ''' </summary>
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        On Error Resume Next

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' A blank code cell marks a row past the data, and clicking it triggers TB_ATUALIZA. Otherwise
    ''' the row's code and denomination are copied into the boxes and the whole row is selected from
    ''' column 0 to the last column.
    ''' </summary>
    Private Sub grCot_Click() Handles grCot.Click

        With grCot
            .Col = 0
            If VB.Trim(.Text) = "" Then
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_ATUALIZA)
            Else
                lfLoading = True
                txCodHistorico.Text = .Text
                .Col = 1
                txDenominacao.Text = .Text
                .Col = 0
                CRTBAR1.CR_SetBarra("2112101")
                .ColSel = .Cols - 1
                lfLoading = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same row copy as a single click, but then triggers TB_ALTERAR while lfLoading is still True,
    ''' instead of setting the toolbar itself.
    ''' </summary>
    Private Sub grCot_DblClick() Handles grCot.DblClick
        With grCot
            .Col = 0
            If VB.Trim(.Text) = "" Then
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_ATUALIZA)
            Else
                lfLoading = True
                txCodHistorico.Text = .Text
                .Col = 1
                txDenominacao.Text = .Text
                .Col = 0
                .ColSel = .Cols - 1
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_ALTERAR)
                lfLoading = False
            End If
        End With
    End Sub


    ''' <summary>
    ''' Reloads the grid for the current company. MontaSet opens the set, each record goes into the
    ''' next row from row 1, and LeProximo advances until Retorno is no longer zero. A nonzero
    ''' Retorno from MontaSet leaves the grid cleared.
    ''' </summary>
    Private Sub sMostraGrid()

        On Error GoTo Err_sMostraGrid

        Dim iLinha As Short

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        CR_sLimpaGrid(grCot)

        With Me.oHistCtbl
            .CodEmpresa = P_EmpPlnContbl
            .MontaSet()
            If .Retorno <> 0 Then
                Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                Exit Sub
            End If

            iLinha = 1
            Do While .Retorno = 0
                grCot.Row = iLinha
                grCot.Col = 0
                grCot.set_ColAlignment(0, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftCenter)
                grCot.Text = CStr(.CodHistorico)
                grCot.Col = 1
                grCot.set_ColAlignment(1, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftCenter)
                grCot.Text = .Denominacao
                iLinha = iLinha + 1
                ' Grows the grid whenever the next row index passes the last row, so a blank row
                ' follows the data: with 10 rows, filling row 9 makes iLinha 10 and Rows 11. Grid
                ' clicks rely on that blank cell to trigger a refresh.
                If iLinha > grCot.Rows - 1 Then
                    grCot.Rows = iLinha + 1
                End If
                .LeProximo()
                ' DoEvents keeps the form repainting during long loads.
                VBLibrary.VB6Methods.DoEvents6()
            Loop
        End With

Exit_sMostraGrid:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Err_sMostraGrid:
        Dim lsTmp As Short

        lsTmp = oErr.CR_ExibeErros(Err.Number, Err.Description, CR_MSG000, "Exibição da Tela", 0)
        Resume Exit_sMostraGrid

    End Sub

    Private Sub txDenominacao_Change() Handles txDenominacao.Change

        ' Only typed changes switch the toolbar; grid copies set lfLoading and leave it as the
        ' click handler set it.
        If lfLoading = False Then
            CRTBAR1.CR_SetBarra("2111101")
        End If

    End Sub

    ''' <summary>
    ''' Enter is compared with Keys.Return; outside insert mode it only triggers TB_SALVA.
    ''' </summary>
    Private Sub txDenominacao_KeyPress(ByRef KeyAscii As Short) Handles txDenominacao.KeyPress

        If KeyAscii = System.Windows.Forms.Keys.Return Then
            ' In insert mode Enter saves and, once the save has gone through (its refresh drops the
            ' mode), starts a new insert, which clears both boxes and focuses the code box so entries
            ' can be typed one after another. A failed save keeps the boxes as typed.
            If liModoEdicao = CTLib.I_INCLUI Then
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
                If liModoEdicao = CTLib.I_RNULL Then CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_INCLUI)
            Else
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
            End If
        End If

    End Sub

End Class
'----------------------------------------------------------------
