' Maintains the complementary accounting history entries of the company in P_EmpPlnContbl: it
' lists them in a grid and lets the user include, edit, delete and print them from a toolbar.
' Toolbar clicks are dispatched by button key, and every action except exit, save and cancel first
' checks the user's privilege. Grid clicks copy the chosen row into the two text boxes. Loading,
' saving and deleting all go through the shared oCplHstCt object, whose Retorno value 0 marks
' success. liModoEdicao carries the include-or-edit choice from the toolbar to Salva.
Option Strict Off
Option Explicit On

Partial Friend Class f77HistoricoContabilComplemento
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Shared by listing, saving and deleting; during sMostraGrid its properties hold the current
    ''' record, and after each call Retorno reports success as 0.
    ''' </summary>
    Private oCplHstCt As New oComplHistCtbl
    ''' <summary>
    ''' Privilege index read in Form_Load and passed to every CR_f76ChecaUsrPriv call.
    ''' </summary>
    Private lsUsrPrivInd As Object
    Private Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    ''' <summary>
    ''' 1 while including, 0 while editing or idle; passed to Salva and used to pick the audit
    ''' label.
    ''' </summary>
    Private liModoEdicao As Short
    ''' <summary>
    ''' True while a grid handler copies a row into the text boxes, so txDenominacao_Change leaves
    ''' the toolbar alone.
    ''' </summary>
    Private lfLoading As Boolean

    ''' <summary>
    ''' Any runtime error jumps to TrataErro, which shows it and resumes at Finaliza so the
    ''' hourglass is always reset.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo TrataErro

        Dim lsSQL As String = ""

        Select Case button.Key
            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub
            Case "INCLUI"
                ' The privilege check runs before any field is touched; on failure the form stays
                ' as it was.
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.priInclusao, 0) Then Exit Sub
                frEdicao.Enabled = True
                frEdicao.Caption = "Inclusão"
                txCodCplHistorico.Text = ""
                txDenominacao.Text = ""
                liModoEdicao = 1
                txCodCplHistorico.Enabled = True
                txCodCplHistorico.SetFocus()
                CRTBAR1.CR_SetBarra("2222102")
            Case "EDITA"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivAltera, 0) Then Exit Sub
                frEdicao.Enabled = True
                frEdicao.Caption = "Edição"
                ' The code field stays disabled in edit mode because it identifies the record;
                ' both text boxes were already filled by a grid click.
                liModoEdicao = 0
                txCodCplHistorico.Enabled = False
                CRTBAR1.CR_SetBarra("2222101")
            Case "EXCLUI"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivExclui, 0) Then Exit Sub
                ' Deletion is refused when any account of the company still uses this complement
                ' code; the company code has its quotes doubled for the SQL literal, and Val turns
                ' non-numeric text into 0.
                lsSQL = "SELECT ccoCodComplHistorico FROM CONTA_CONTABIL "
                lsSQL = lsSQL & " WHERE ccoCodEmpresa = '" & Replace(P_EmpPlnContbl, "'", "''") & "'"
                lsSQL = lsSQL & " AND ccoCodComplHistorico=" & Val(txCodCplHistorico.Text)
                If oModObj.CR_fNaoPodeExcluir(lsSQL, "Conta Contábil") Then Exit Sub
                If oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = vbYes Then
                    MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
                    With oCplHstCt
                        .CodEmpresa = CR77Lib.P_EmpPlnContbl
                        ' CShort raises an error for non-numeric text or values beyond 32767,
                        ' which TrataErro reports.
                        .CodComplHistorico = CShort(txCodCplHistorico.Text)
                        .Exclui()
                        ' Auditing and closing the edit only happen when the data object reports
                        ' success.
                        If .Retorno = 0 Then
                            oAudit.CR_Registra("Históricos Contábeis/Exclui:" & txCodCplHistorico.Text)
                            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tbbFechaEdicao)
                        End If
                    End With
                End If
            Case "SALVA"
                ' Checks run in order: empty code, then code "0" or non-numeric, then empty
                ' denomination; each shows its message, focuses the field and stops.
                If Trim(txCodCplHistorico.Text) = "" Then
                    oErr.CR_Msg(13, vbInformation, "Crítica")
                    txCodCplHistorico.SetFocus()
                    Exit Sub
                End If
                If Trim(txCodCplHistorico.Text) = "0" Or Not VBLibrary.VB6Methods.IsNumeric6(txCodCplHistorico.Text) Then
                    oErr.CR_Msg(24, vbInformation, "Crítica")
                    txCodCplHistorico.SetFocus()
                    Exit Sub
                End If
                If Trim(txDenominacao.Text) = "" Then
                    oErr.CR_Msg(14, vbInformation, "Crítica")
                    txDenominacao.SetFocus()
                    Exit Sub
                End If
                MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
                With oCplHstCt
                    .CodEmpresa = CR77Lib.P_EmpPlnContbl
                    .CodComplHistorico = CShort(txCodCplHistorico.Text)
                    .Complemento = txDenominacao.Text
                    .Salva(liModoEdicao)
                    MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                    If .Retorno = 0 Then
                        ' The audit text reads "Inclui:" or "Edita:" followed by the code, chosen
                        ' from liModoEdicao.
                        oAudit.CR_Registra("Históricos Contábeis/" & If(liModoEdicao = 1, "Inclui:", "Edita:") & txCodCplHistorico.Text)
                        CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tbbFechaEdicao)
                    End If
                End With
            ' Cancel returns the form to idle: mode 0, frame disabled, fields cleared, grid
            ' reloaded.
            Case "CANCELA"
                liModoEdicao = 0
                frEdicao.Caption = "..."
                frEdicao.Enabled = False
                txCodCplHistorico.Text = ""
                txDenominacao.Text = ""
                CRTBAR1.CR_SetBarra("1222201")
                sMostraGrid()
            Case "IMPRIME"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.priListagem, 0) Then Exit Sub
                MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
                With Report1
                    Call .LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
                    ' The company name is sent as a report formula with quotes doubled; when
                    ' Action(1) fails, the report's error code and message are shown.
                    Call .SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 1)
                    .ReportFileName = CR_f76MontaNomeExterno("rrcphs", False, 0)
                    If Not .Action(1) Then oErr.CR_ExibeErros(.CodErro, .MsgErro, vbCritical, "Impressão", 0)
                End With
        End Select

Finaliza:
        ' Reached both at the normal end and through Resume from TrataErro.
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Finaliza

    End Sub

    ''' <summary>
    ''' Prepares the report, toolbar, privilege index and data connection before the first grid
    ''' load.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load

        setaHelpContextID(Me)

        Me.Icon = FMDI.Icon

        'NOVO RELATORIO
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR77LibRelats.CR_s77SetRPreviewDim(Report1, Caption)

        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("1222201")

        lsUsrPrivInd = CTLib.PE_Priv.ComplHist

        With oCplHstCt
            ' BD and TipoBanco must be set here because sMostraGrid calls MontaSet right after.
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        Me.Left = 45
        Me.Top = 45

        With grCot
            .Cols = 2
            ' Initial row count follows the grid height, e.g. a height of 4600 gives 20 rows, row
            ' 0 being the header; sMostraGrid adds rows when records exceed this.
            .Rows = CInt(.Height / 230) 'Depende da resolução/fonte
            .FixedAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
            .FixedAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
            .ColWidth(0) = 1000
            .ColWidth(1) = 5220

            .Row = 0

            .Col = 0
            .Text = "Código"
            .Col = 1
            .Text = "Denominação"
        End With

        sMostraGrid()

    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        On Error Resume Next

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' A blank code cell marks an empty row, so the click closes editing instead of loading data.
    ''' </summary>
    Private Sub grCot_Click() Handles grCot.Click

        With grCot

            .Col = 0
            If Trim(.Text) = "" Then
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tbbFechaEdicao)
                Exit Sub
            End If

            lfLoading = True 'Para não limpar texto do TextBox

            txCodCplHistorico.Text = .Text
            .Col = 1
            txDenominacao.Text = .Text
            .Col = 0

            CRTBAR1.CR_SetBarra("2112101")

            ' Extending ColSel to the last column highlights the whole row.
            .ColSel = .Cols - 1

            lfLoading = False

        End With

    End Sub

    ''' <summary>
    ''' Same copy as a single click, then it presses the toolbar's edit button to open the record
    ''' for editing.
    ''' </summary>
    Private Sub grCot_DblClick() Handles grCot.DblClick

        With grCot

            .Col = 0
            If Trim(.Text) = "" Then
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tbbFechaEdicao)
                Exit Sub
            End If

            lfLoading = True 'Para não limpar texto do TextBox

            txCodCplHistorico.Text = .Text
            .Col = 1
            txDenominacao.Text = .Text
            .Col = 0

            .ColSel = .Cols - 1

            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tbbAltera)

            lfLoading = False

        End With

    End Sub

    ''' <summary>
    ''' Clears the grid, opens the record set for the company with MontaSet and writes one record
    ''' per row from row 1, advancing with LeProximo until Retorno is no longer 0.
    ''' </summary>
    Private Sub sMostraGrid()
        On Error GoTo TrataErro

        Dim lsLinha As Short
        Dim liRetorno As Short

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        CRObsoletas.CR_sLimpaGrid(grCot)

        With oCplHstCt

            .CodEmpresa = CR77Lib.P_EmpPlnContbl

            .MontaSet()
            If .Retorno <> 0 Then
                MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                Exit Sub
            End If

            lsLinha = 1
            Do While .Retorno = 0
                grCot.Row = lsLinha
                grCot.Col = 0
                grCot.ColAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftTop
                grCot.Text = .CodComplHistorico
                grCot.Col = 1
                grCot.ColAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftTop
                grCot.Text = .Complemento
                lsLinha = lsLinha + 1
                ' Keeps one spare row ahead: with 20 rows, after filling row 19 lsLinha becomes
                ' 20, exceeding 19, so Rows grows to 21.
                If lsLinha > grCot.Rows - 1 Then grCot.Rows = lsLinha + 1
                .LeProximo()
                ' Lets the form process pending events while a long list loads.
                VBLibrary.VB6Methods.DoEvents6()
            Loop

        End With

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

TrataErro:
        liRetorno = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Exibição da Tela")

        ' When the user picks Ignore, execution continues after the failing statement; otherwise
        ' the cursor is reset and the load ends.
        If liRetorno = vbIgnore Then Resume Next

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub txDenominacao_Change() Handles txDenominacao.Change
        ' Typing in the denomination switches the toolbar to its changed-data pattern, except
        ' while a grid handler fills the field.
        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2111101")
        End If
    End Sub

End Class
