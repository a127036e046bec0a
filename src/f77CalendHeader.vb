''' <summary>
''' Calendários de Pagamento: lists, adds, edits, enables/disables and deletes the FIN_CALEND_HEADER
''' rows of the session's company. Habilitado 0 is a calendar the payables integration may use; 1
''' (the box ticked) disables it.
''' </summary>
Partial Friend Class f77CalendHeader
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Privilege indicator for this form, filled in Form_Load and passed to every privilege check
    ''' in the toolbar handler.
    ''' </summary>
    Private lsUsrPrivInd As String = ""
    ''' <summary>
    ''' 1 while a new calendar is typed, 0 while the one picked in the grid is edited.
    ''' </summary>
    Private liModoEdicao As Short
    ''' <summary>
    ''' True while code fills the fields, so the Change and Click handlers below leave the toolbar
    ''' as it is and only user edits mark the form as changed.
    ''' </summary>
    Private lfLoading As Boolean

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
    ''' Runs one statement with its values bound, in order, to the "?" marks.
    ''' </summary>
    Private Function fExecuta(ByVal pSql As String, ByVal ParamArray pValores() As Object) As ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = HSIS.BDConexao
        cmd.CommandText = pSql
        For Each vValor As Object In pValores
            ' Every value is sent as varchar text, with the database left to convert it. The size
            ' is the text length but never below 1, because Math.Max raises 0 to 1.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(CStr(vValor))), CStr(vValor)))
        Next
        ' Only SELECTs use the returned recordset. For INSERT, UPDATE and DELETE the caller
        ' ignores it.
        fExecuta = cmd.Execute()
    End Function

    ''' <summary>
    ''' Any runtime error in a branch jumps to TrataErro, shows the message and resumes at Saida.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo TrataErro

        Select Case button.Key
            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

            Case "INCLUI"
                ' The privilege is checked before the form is cleared, so a refused user keeps the
                ' current screen.
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PRIV_INCLUI, 0) Then Exit Sub
                sLimpaTela()
                frEdicao.Enabled = True
                frEdicao.Caption = "Inclusão"
                ' Mode 1 makes SALVA run the duplicate check and an INSERT instead of an UPDATE.
                liModoEdicao = 1
                txCodCalend.Enabled = True
                txCodCalend.SetFocus()
                CRTBAR1.CR_SetBarra("2222100")

            Case "EDITA"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PRIV_EDITA, 0) Then Exit Sub
                frEdicao.Enabled = True
                frEdicao.Caption = "Edição"
                liModoEdicao = 0
                ' The code is locked while editing because the UPDATE finds the row by company and
                ' code.
                txCodCalend.Enabled = False
                CRTBAR1.CR_SetBarra("2222100")

            Case "EXCLUI"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivExclui, 0) Then Exit Sub
                If oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = vbYes Then
                    ' The row deleted is the one whose code is in txCodCalend, which a grid click
                    ' fills.
                    fExecuta("DELETE FROM FIN_CALEND_HEADER WHERE CodEmpresa = ? AND CodCalend = ?", HSIS.CodEmpresa, txCodCalend.Text)
                    oAudit.CR_Registra("Calendário de Pagamentos/Exclui:" & txCodCalend.Text)
                    ' Clicks Cancel through the toolbar so the form goes back to browse state
                    ' after the delete.
                    CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
                End If

            Case "SALVA"
                ' The code is checked before the description, so only the first missing field is
                ' reported and given focus.
                If Trim(txCodCalend.Text) = "" Then
                    oErr.CR_Msg(13, vbInformation, "Crítica")
                    txCodCalend.SetFocus()
                    Exit Sub
                ElseIf Trim(txDescricao.Text) = "" Then
                    oErr.CR_Msg(14, vbInformation, "Crítica")
                    txDescricao.SetFocus()
                    Exit Sub
                End If
                If liModoEdicao = 1 Then
                    ' A code the company already has is refused with message 15.
                    If Not fExecuta("SELECT CodCalend FROM FIN_CALEND_HEADER WHERE CodEmpresa = ? AND CodCalend = ?", HSIS.CodEmpresa, txCodCalend.Text).EOF Then
                        oErr.CR_Msg(15, vbCritical, "Atualização")
                        Exit Sub
                    End If
                    ' A calendar made here serves every branch of the company (NroFilial 0).
                    fExecuta("INSERT INTO FIN_CALEND_HEADER (CodEmpresa, NroFilial, CodCalend, Descricao, Habilitado) VALUES (?, 0, ?, ?, ?)", HSIS.CodEmpresa, txCodCalend.Text, txDescricao.Text, chkHabilitado.Value)
                Else
                    ' The values follow the order of the "?" marks: description and flag first,
                    ' then company and code for the WHERE.
                    fExecuta("UPDATE FIN_CALEND_HEADER SET Descricao = ?, Habilitado = ? WHERE CodEmpresa = ? AND CodCalend = ?", txDescricao.Text, chkHabilitado.Value, HSIS.CodEmpresa, txCodCalend.Text)
                End If
                ' With code C1 in insert mode the audit text is "Calendário de
                ' Pagamentos/Inclui:C1".
                oAudit.CR_Registra("Calendário de Pagamentos/" & If(liModoEdicao = 1, "Inclui:", "Edita:") & txCodCalend.Text)
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)

            Case "CANCELA"
                liModoEdicao = 0
                sLimpaTela()
                frEdicao.Caption = "..."
                frEdicao.Enabled = False
                txCodCalend.Enabled = False
                CRTBAR1.CR_SetBarra("1222200")
                sMostraGrid()
        End Select

Saida:
        ' Both the normal end of the Select and the error path come here. The cases that Exit Sub
        ' skip this line.
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Saida

    End Sub

    Private Sub Form_Load() Handles MyBase.Load

        lsUsrPrivInd = PE_Priv.CalPagto
        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("1222200")

        Me.Left = 45
        Me.Top = 45

        grCot.Cols = 3
        ' The row count comes from the visible height at 230 per row, so a height of 2300 gives 10
        ' rows, with row 0 as header.
        grCot.Rows = grCot.Height / 230
        grCot.ColWidth(0) = 1000
        grCot.ColWidth(1) = 4220
        grCot.ColWidth(2) = 1000
        grCot.Row = 0
        grCot.Col = 0
        grCot.Text = "Código"
        grCot.Col = 1
        grCot.Text = "Descrição"
        grCot.Col = 2
        grCot.Text = "Habilitado"

        sMostraGrid()

    End Sub

    Private Sub sLimpaTela()
        lfLoading = True
        txCodCalend.Text = ""
        txDescricao.Text = ""
        chkHabilitado.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
        lfLoading = False
    End Sub

    Private Sub sMostraGrid()

        On Error GoTo TrataErro

        Dim rsCal As ADODB.Recordset
        ' Starts at 1 because row 0 holds the headers.
        Dim iLinha As Short = 1

        CRObsoletas.CR_sLimpaGrid(grCot)
        rsCal = fExecuta("SELECT CodCalend, Descricao, Habilitado FROM FIN_CALEND_HEADER WHERE CodEmpresa = ? ORDER BY CodCalend", HSIS.CodEmpresa)
        Do While Not rsCal.EOF
            ' One blank row always stays below the last calendar.
            If iLinha > grCot.Rows - 2 Then grCot.Rows = iLinha + 2
            grCot.Row = iLinha
            grCot.Col = 0
            grCot.Text = rsCal.Fields("CodCalend").Value
            grCot.Col = 1
            ' Appending "" turns a Null description into empty text.
            grCot.Text = rsCal.Fields("Descricao").Value & ""
            grCot.Col = 2
            ' Habilitado 0 shows "Sim" and 1 shows "Não". A Null becomes "" and Val gives 0, so it
            ' shows "Sim".
            grCot.Text = If(Val(rsCal.Fields("Habilitado").Value & "") = 0, "Sim", "Não")
            iLinha = iLinha + 1
            rsCal.MoveNext()
        Loop
        rsCal.Close()
        Exit Sub

TrataErro:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Exibição da Tela", 0)

    End Sub

    ''' <summary>
    ''' A blank code cell is a filler row, so the click is ignored.
    ''' </summary>
    Private Sub grCot_Click() Handles grCot.Click
        grCot.Col = 0
        If Trim(grCot.Text) = "" Then Exit Sub
        lfLoading = True
        txCodCalend.Text = grCot.Text
        grCot.Col = 1
        txDescricao.Text = grCot.Text
        grCot.Col = 2
        ' Reverses the grid text: "Não" ticks the box (1), and any other text clears it (0).
        chkHabilitado.Value = If(grCot.Text = "Não", 1, 0)
        ' Column 0 is restored so later reads of grCot.Text, such as the double-click check, get
        ' the code.
        grCot.Col = 0
        lfLoading = False
        CRTBAR1.CR_SetBarra("2112100")
    End Sub

    Private Sub grCot_DblClick() Handles grCot.DblClick
        grCot.Col = 0
        ' Only a row with a code starts editing, through the same toolbar path as the Edit button.
        If Trim(grCot.Text) <> "" Then CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_EDITAR)
    End Sub

    Private Sub txDescricao_Change() Handles txDescricao.Change
        If Not lfLoading Then CRTBAR1.CR_SetBarra("2111100")
    End Sub

    Private Sub chkHabilitado_Click() Handles chkHabilitado.Click
        If Not lfLoading Then CRTBAR1.CR_SetBarra("2111100")
    End Sub

End Class
