' Lets the user pick a competence, project, indicator and ticked grid rows, then builds a report
' selection formula from them and runs the chosen report. Form_Load sets the captions, the grid
' layout and the lists, and raises the shared I_ProcGeracaoAtivo counter that Form_Unload lowers
' again. PL1_Change, txeCompet_LostFocus and grCot_Click store the project code, the competence
' and the ticks in column 3. The IMPRIME toolbar button reads those ticks into the vt* arrays and
' builds the formula over RATEIO_PROJETO or RATEIO_PROJETO_ATIV, chosen by CT_TipoRateioProjeto.
' Changing the company or folha list clears the grid, so rows must be reloaded and ticked again
' before printing.
Partial Class f77ApropriaProjetoLotac
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Holds the competence as text; it is set and cleared together with llCompetencia in
    ''' txeCompet_LostFocus.
    ''' </summary>
    Dim lsDtCompet As String = ""
    Dim Sql As String = ""
    ''' <summary>
    ''' Project code taken from picklist PL1 (index 0); the formula uses it only when optOpc(1) is
    ''' chosen.
    ''' </summary>
    Dim sProjeto As String = ""
    ''' <summary>
    ''' Replaced by a new instance in Form_Load before any report setting is applied.
    ''' </summary>
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    Dim sCodEmpresaProc As String = ""

    'Required by the Windows Form Designer

    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        ' Any runtime error jumps to Trata_Erro, which shows it and resumes at Finaliza, so the
        ' hourglass pointer is reset on the error path too.
        On Error GoTo Trata_Erro


        Dim iFor As Short
        Dim f As Double
        Dim iCountChk As Short
        Dim iFor1 As Short
        Dim iFolha As Short
        Dim sForProj As String = ""
        Dim iTipoFolha As Short


        Select Case button.Key
            Case "SAI"
                Unload6(Me)
                Exit Sub

            Case "IMPRIME"

                ' Row 0 is the header, so data rows run from 1 to Rows - 1. A row counts as ticked
                ' when its column 3 picture is the same object as picOk.Picture, the picture that
                ' grCot_Click assigns.
                iFolha = grCot.Rows - 1
                iCountChk = 0
                For iFor1 = 1 To iFolha
                    grCot.Row = iFor1
                    grCot.Col = 3
                    If grCot.CellPicture Is picOk.Picture Then
                        iCountChk += 1
                    End If
                Next iFor1

                ' With no ticked row nothing is printed; message 267 is shown and the report is
                ' never opened.
                If iCountChk = 0 Then
                    oErr.CR_Msg(267, vbCritical, "Crítica")
                    Exit Sub
                End If

                ' ReDim to the tick count gives indexes 0..count. Filling starts at 1, so index 0
                ' stays unused and UBound of each array equals the number of ticked rows. ReDim
                ' without Preserve also drops the values from a previous print.
                ReDim vtCodEmpresa(iCountChk)
                ReDim vtCodFolha(iCountChk)
                ReDim vtDtInicVigencia(iCountChk)
                ReDim vtDtFimVigencia(iCountChk)
                ReDim vtTpFol(iCountChk)
                ReDim vtCaracFolha(iCountChk)

                ' Second pass over the same rows fills the arrays, in grid order, for the rows
                ' counted above.
                iCountChk = 0
                For iFor = 1 To iFolha
                    grCot.Row = iFor
                    grCot.Col = 3
                    If grCot.CellPicture Is picOk.Picture Then
                        iCountChk += 1
                        grCot.Col = 0
                        vtCodEmpresa(iCountChk) = grCot.Text
                        grCot.Col = 1
                        ' The folha code is the text before the first dot plus the last two
                        ' characters of the cell. For example "12.34" gives Left 2 = "12" and
                        ' Right 2 = "34", so "1234".
                        iFor1 = InStr(grCot.Text, ".")
                        vtCodFolha(iCountChk) = Strings.Left(grCot.Text, iFor1 - 1) & Strings.Right(grCot.Text, 2)
                        grCot.Col = 4
                        vtDtInicVigencia(iCountChk) = grCot.Text
                        grCot.Col = 5
                        vtDtFimVigencia(iCountChk) = grCot.Text
                        grCot.Col = 6
                        ' The folha type is looked up once per row with P_EmpTpFolha. It is kept
                        ' in vtTpFol because type 2 later leaves the vigência dates out of the
                        ' formula, and it is passed on to convert the column 6 text.
                        iTipoFolha = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(iCountChk)))
                        vtTpFol(iCountChk) = iTipoFolha
                        vtCaracFolha(iCountChk) = CR_fCaracFolhaNum(grCot.Text, iTipoFolha)
                    End If
                    ' Lets the form process pending events during the scan.
                    DoEvents6()
                Next iFor

                If iCountChk = 0 Then
                    oErr.CR_Msg(267, vbCritical, "Crítica")
                    Exit Sub
                End If

                ' f is the quotation passed to the report; it stays 1 when no indicator is chosen.
                f = 1
                If Trim(txCodIndic.Text) <> "" Then
                    ' With an indicator chosen, date, value, multiplier and divisor must all be
                    ' filled, or message 273 is shown and focus moves to cmdCotacao. Example:
                    ' value 5, multiplier 2, divisor 4 gives f = 5 * 2 / 4 = 2.5.
                    If Not IsDate(txeDataCotac.Text) Or Trim(txValorCotac.Text) = "" Or Trim(txMultiplCotac.Text) = "" Or Trim(txDivisCotac.Text) = "" Then
                        oErr.CR_Msg(273, vbInformation, "Crítica")
                        cmdCotacao.SetFocus()
                        Exit Sub
                    Else
                        f = txValorCotac.Text * txMultiplCotac.Text / txDivisCotac.Text
                    End If
                End If

                MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
                ' Logs on to the data source from CR_oRegConexao and clears any earlier selection
                ' formula before the new one is built.
                Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
                Report1.SelectionFormula = ""

                ' Mode 0 filters RATEIO_PROJETO; any other mode filters RATEIO_PROJETO_ATIV. Both
                ' branches build the same shape of formula, so a change to one needs the same
                ' change to the other.
                If CT_TipoRateioProjeto = 0 Then
                    ' Builds a company list from vEmpresa(1..UBound). Example: companies A and B
                    ' give {RATEIO_PROJETO.rtpCodEmpresa} In ['A','B'].
                    For iFor = 1 To UBound(vEmpresa)
                        If iFor = 1 Then
                            sForProj = "{RATEIO_PROJETO.rtpCodEmpresa} In ['" & vEmpresa(iFor) & "'"
                        Else
                            sForProj = sForProj & ",'" & vEmpresa(iFor) & "'"
                        End If
                    Next iFor
                    sForProj = sForProj & "]"

                    ' optOpc(0) leaves the project open; optOpc(1) adds a match on sProjeto. Both
                    ' accept TIPOFOLHA and RUBRICA rows whose company is P_EmpTpFolha or
                    ' P_EmpRubrica, or empty.
                    If optOpc.Item(0).Value = True Then
                        sForProj = sForProj & " AND " & _
                                              "{TIPOFOLHA.tflCodEmpresa} in ['" & P_EmpTpFolha & "', ''] and " & _
                                              "{RUBRICA.rubCodEmpresa} in ['" & P_EmpRubrica & "', '']"
                    ElseIf optOpc.Item(1).Value = True Then
                        sForProj = sForProj & " AND " & _
                                              "{RATEIO_PROJETO.rtpCodProjeto} = '" & sProjeto & "' and " & _
                                              "{TIPOFOLHA.tflCodEmpresa} in ['" & P_EmpTpFolha & "', ''] and " & _
                                              "{RUBRICA.rubCodEmpresa} in ['" & P_EmpRubrica & "', '']"
                    End If

                    ' The competence is written without quotes, so it is compared as a number.
                    sForProj = sForProj & " AND " & _
                                          "{RATEIO_PROJETO.rtpDataCompet} = " & llCompetencia

                    ' Each ticked row becomes one parenthesized group. The first opens "AND (("
                    ' and the rest join with "OR (", and the outer parenthesis is closed after the
                    ' loop. Two rows give AND ((folha='A' AND ... AND carac=x) OR (folha='B' AND
                    ' carac=y)).
                    For iFor = 1 To UBound(vtCodFolha)
                        If iFor = 1 Then
                            sForProj = sForProj & " AND (({RATEIO_PROJETO.rtpTipoFolhaSecund} = '" & vtCodFolha(iFor) & "'"
                            ' Type 2 rows are matched by folha code and carac only; every other
                            ' type must also match both vigência dates exactly.
                            If vtTpFol(iFor) <> 2 Then
                                ' Dates are written as Date(year,month,day), taken from the grid
                                ' text, so the report formula sees a date value rather than the
                                ' text shown in the grid.
                                sForProj = sForProj & " AND " & _
                                "{RATEIO_PROJETO.rtpDtInicVigencia} = Date(" & _
                                Year(vtDtInicVigencia(iFor)) & "," & _
                                Month(vtDtInicVigencia(iFor)) & "," & _
                                Microsoft.VisualBasic.Day(vtDtInicVigencia(iFor)) & ")"

                                sForProj = sForProj & " AND " & _
                                "{RATEIO_PROJETO.rtpDtFimVigencia} = Date(" & _
                                Year(vtDtFimVigencia(iFor)) & "," & _
                                Month(vtDtFimVigencia(iFor)) & "," & _
                                Microsoft.VisualBasic.Day(vtDtFimVigencia(iFor)) & ")"
                            End If
                            sForProj = sForProj & " AND " & _
                            "{RATEIO_PROJETO.rtpCaracFolha} = " & vtCaracFolha(iFor) & ")"
                        Else
                            ' Later rows repeat the first-row pattern but join with OR, so a
                            ' record matches if it fits any ticked row.
                            sForProj = sForProj & " OR ({RATEIO_PROJETO.rtpTipoFolhaSecund} = '" & vtCodFolha(iFor) & "'"
                            If vtTpFol(iFor) <> 2 Then
                                sForProj = sForProj & " AND " & _
                                "{RATEIO_PROJETO.rtpDtInicVigencia} = Date(" & _
                                Year(vtDtInicVigencia(iFor)) & "," & _
                                Month(vtDtInicVigencia(iFor)) & "," & _
                                Microsoft.VisualBasic.Day(vtDtInicVigencia(iFor)) & ")"

                                sForProj = sForProj & " AND " & _
                                "{RATEIO_PROJETO.rtpDtFimVigencia} = Date(" & _
                                Year(vtDtFimVigencia(iFor)) & "," & _
                                Month(vtDtFimVigencia(iFor)) & "," & _
                                Microsoft.VisualBasic.Day(vtDtFimVigencia(iFor)) & ")"
                            End If
                            sForProj = sForProj & " AND " & _
                            "{RATEIO_PROJETO.rtpCaracFolha} = " & vtCaracFolha(iFor) & ")"
                        End If
                    Next iFor
                    ' Closes the outer parenthesis opened by the first row's "AND ((".
                    If UBound(vtCodFolha) > 0 Then
                        sForProj = sForProj & ")"
                    End If

                Else
                    ' Same construction as the mode 0 branch, but on the RATEIO_PROJETO_ATIV
                    ' fields.
                    For iFor = 1 To UBound(vEmpresa)
                        If iFor = 1 Then
                            sForProj = "{RATEIO_PROJETO_ATIV.rtpCodEmpresa} In ['" & vEmpresa(iFor) & "'"
                        Else
                            sForProj = sForProj & ",'" & vEmpresa(iFor) & "'"
                        End If
                    Next iFor
                    sForProj = sForProj & "]"

                    ' Same project and company rules as mode 0, with the project match on
                    ' RATEIO_PROJETO_ATIV.
                    If optOpc.Item(0).Value = True Then
                        sForProj = sForProj & " AND " & _
                                              "{TIPOFOLHA.tflCodEmpresa} in ['" & P_EmpTpFolha & "', ''] and " & _
                                              "{RUBRICA.rubCodEmpresa} in ['" & P_EmpRubrica & "', '']"
                    ElseIf optOpc.Item(1).Value = True Then
                        sForProj = sForProj & " AND " & _
                                              "{RATEIO_PROJETO_ATIV.rtpCodProjeto} = '" & sProjeto & "' and " & _
                                              "{TIPOFOLHA.tflCodEmpresa} in ['" & P_EmpTpFolha & "', ''] and " & _
                                              "{RUBRICA.rubCodEmpresa} in ['" & P_EmpRubrica & "', '']"
                    End If

                    sForProj = sForProj & " AND " & _
                                          "{RATEIO_PROJETO_ATIV.rtpDataCompet} = " & llCompetencia

                    ' One OR group per ticked row, with the same type 2 rule for dates, as in the
                    ' mode 0 branch.
                    For iFor = 1 To UBound(vtCodFolha)
                        If iFor = 1 Then
                            sForProj = sForProj & " AND (({RATEIO_PROJETO_ATIV.rtpTipoFolhaSecund} = '" & vtCodFolha(iFor) & "'"
                            If vtTpFol(iFor) <> 2 Then
                                sForProj = sForProj & " AND " & _
                                "{RATEIO_PROJETO_ATIV.rtpDtInicVigencia} = Date(" & _
                                Year(vtDtInicVigencia(iFor)) & "," & _
                                Month(vtDtInicVigencia(iFor)) & "," & _
                                Microsoft.VisualBasic.Day(vtDtInicVigencia(iFor)) & ")"

                                sForProj = sForProj & " AND " & _
                                "{RATEIO_PROJETO_ATIV.rtpDtFimVigencia} = Date(" & _
                                Year(vtDtFimVigencia(iFor)) & "," & _
                                Month(vtDtFimVigencia(iFor)) & "," & _
                                Microsoft.VisualBasic.Day(vtDtFimVigencia(iFor)) & ")"
                            End If
                            sForProj = sForProj & " AND " & _
                            "{RATEIO_PROJETO_ATIV.rtpCaracFolha} = " & vtCaracFolha(iFor) & ")"
                        Else
                            sForProj = sForProj & " OR ({RATEIO_PROJETO_ATIV.rtpTipoFolhaSecund} = '" & vtCodFolha(iFor) & "'"
                            If vtTpFol(iFor) <> 2 Then
                                sForProj = sForProj & " AND " & _
                                "{RATEIO_PROJETO_ATIV.rtpDtInicVigencia} = Date(" & _
                                Year(vtDtInicVigencia(iFor)) & "," & _
                                Month(vtDtInicVigencia(iFor)) & "," & _
                                Microsoft.VisualBasic.Day(vtDtInicVigencia(iFor)) & ")"

                                sForProj = sForProj & " AND " & _
                                "{RATEIO_PROJETO_ATIV.rtpDtFimVigencia} = Date(" & _
                                Year(vtDtFimVigencia(iFor)) & "," & _
                                Month(vtDtFimVigencia(iFor)) & "," & _
                                Microsoft.VisualBasic.Day(vtDtFimVigencia(iFor)) & ")"
                            End If
                            sForProj = sForProj & " AND " & _
                            "{RATEIO_PROJETO_ATIV.rtpCaracFolha} = " & vtCaracFolha(iFor) & ")"
                        End If
                    Next iFor
                    If UBound(vtCodFolha) > 0 Then
                        sForProj = sForProj & ")"
                    End If
                End If

                ' Formula 1 gets the competence as a quoted string, unlike the unquoted number in
                ' the selection, and formula 2 gets f passed through oLib.CR_DesformatVlr.
                Report1.SelectionFormula = sForProj
                Report1.SetFormula("DtCompetAux= '" & llCompetencia & "'", 1)
                Report1.SetFormula("Cotacao= " & oLib.CR_DesformatVlr(f), 2)

                ' Four report files: rrrpem or rrrppr for mode 0, rrrpea or rrrppa otherwise,
                ' picked by opRes(0) or opRes(1).
                If CT_TipoRateioProjeto = 0 Then
                    If opRes.Item(0).Value = True Then
                        Report1.ReportFileName = CR_f76MontaNomeExterno("rrrpem", False, 0)
                    ElseIf opRes.Item(1).Value = True Then
                        Report1.ReportFileName = CR_f76MontaNomeExterno("rrrppr", False, 0)
                    End If
                Else
                    If opRes.Item(0).Value = True Then
                        Report1.ReportFileName = CR_f76MontaNomeExterno("rrrpea", False, 0)
                    ElseIf opRes.Item(1).Value = True Then
                        Report1.ReportFileName = CR_f76MontaNomeExterno("rrrppa", False, 0)
                    End If
                End If
                ' When Action(1) returns False, the report's own error code and message are shown
                ' instead of a runtime error.
                If Not Report1.Action(1) Then
                    oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
                End If

        End Select

' Both the normal end of IMPRIME and the error handler pass here to restore the mouse pointer.
Finaliza:
        MousePointer = vbNormal
        Exit Sub
Trata_Erro:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Finaliza
        Resume
    End Sub

    Private Sub Form_Load() Handles MyBase.Load

        setaHelpContextID(CType(Me, VBLibrary.VB6Form))
        Icon = FMDI.Icon
        Top = 45
        Left = 45

        ' Creates a new report manager, replacing the one from the field initializer, and sets its
        ' preview title.
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR_s77SetRPreviewDim(Report1, "Apropriação por Projeto")
        ' Tab 3 starts disabled; txeCompet_Change disables it again whenever the competence is
        ' cleared.
        SSTab1.TabEnabled(3) = False

        ' Mode 1 adds "/Atividade" and mode 2 adds "/Atividade/Lotação" to both titles; mode 0
        ' keeps the base title.
        If CT_TipoRateioProjeto = 1 Then
            Me.Caption = Me.Caption + "/Atividade"
            Label12.Caption = Label12.Caption + "/Atividade"
        ElseIf CT_TipoRateioProjeto = 2 Then
            Me.Caption = Me.Caption + "/Atividade/Lotação"
            Label12.Caption = Label12.Caption + "/Atividade/Lotação"
        End If

        ' Reads module option 6, 8 into I_sArgRet. Only "1" selects method 1; any other value,
        ' empty included, selects method 2.
        oFAD.CR_fGetOpcaoModulo(6, 8, I_sArgRet)

        If I_sArgRet = "1" Then
            iMetodoRateio = 1
        Else
            iMetodoRateio = 2
        End If

        ' The method suffix is added only when CT_RateioProjetoLotac is 1.
        If CT_RateioProjetoLotac = 1 Then
            If iMetodoRateio = 1 Then
                Me.Caption = Me.Caption + " (Rateio por Lotação)"
                Label12.Caption = Label12.Caption + " (Rateio por Lotação)"
            Else
                Me.Caption = Me.Caption + " (Rateio por GPS)"
                Label12.Caption = Label12.Caption + " (Rateio por GPS)"
            End If
        End If


        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0000002")
        sCarregaTpFol(lstTpFolha)
        CR_sCarregaEmpresasLstBox(lstEmpresa, HSIS.UsrNome, HSIS.UsrNivel, HSIS.CodEmpresa)

        ' Grid rows follow the control height at 235 per row. For example, a height of 2350 gives
        ' 10 rows: the header plus 9 data rows.
        grCot.Rows = (grCot.Height / 235)
        ' Column indexes are fixed: 0 company, 1 folha, 2 name, 3 tick, 4 and 5 vigência dates, 6
        ' carac. IMPRIME reads cells by these numbers, so the layout and the reading code must
        ' change together.
        grCot.Cols = 7
        grCot.ColWidth(0) = 750
        grCot.ColWidth(1) = 750
        grCot.ColWidth(2) = 3345
        grCot.ColWidth(3) = 375
        grCot.ColWidth(4) = 1245
        grCot.ColWidth(5) = 1245
        grCot.ColWidth(6) = 895
        grCot.FixedAlignment(0) = 4
        grCot.FixedAlignment(1) = 4
        grCot.FixedAlignment(2) = 4
        grCot.FixedAlignment(3) = 4
        grCot.FixedAlignment(4) = 4
        grCot.FixedAlignment(5) = 4
        grCot.FixedAlignment(6) = 4
        grCot.Row = 0
        grCot.Col = 0
        grCot.Text = "Empresa"
        grCot.Col = 1
        grCot.Text = "Folha"
        grCot.Col = 2
        grCot.Text = "Denominação"
        grCot.Col = 3
        grCot.Text = "?"
        grCot.Col = 4
        grCot.Text = "Inic. Vig."
        grCot.Col = 5
        grCot.Text = "Fim Vig."
        grCot.Col = 6
        grCot.Text = "Carac."
        ' Balanced by the decrement in Form_Unload.
        I_ProcGeracaoAtivo += 1
    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        ' Errors are ignored from here on, so a failing Close does not stop the rest of the
        ' cleanup or the counter decrement.
        On Error Resume Next

        If Not IsNothing(dset) Then
            dset.Close()
            dset = Nothing
        End If

        If Not IsNothing(dsetprg) Then
            dsetprg.Close()
            dsetprg = Nothing
        End If

        Sql = ""

        DoEvents6()
        MousePointer = vbNormal

        ' Clearing the default instance makes the next use of the form create a new one instead of
        ' reusing this closed form.
        My.Forms.f77ApropriaProjetoLotac = Nothing
        I_ProcGeracaoAtivo -= 1
    End Sub

    Private Sub grCot_Click() Handles grCot.Click
        ' Only rows with a company code can be ticked, so blank rows never count in IMPRIME. A
        ' click toggles column 3 between picOk.Picture and no picture.
        grCot.Col = 0
        If grCot.Text <> "" Then
            grCot.Col = 3
            If grCot.CellPicture Is picOk.Picture Then
                grCot.CellPicture = LoadPicture6()
            Else
                grCot.CellPicture = picOk.Picture
            End If
        End If
    End Sub

    Private Sub lstEmpresa_Click() Handles lstEmpresa.Click
        ' Setting Rows to 1 drops every data row and its ticks; the rows are then recreated blank
        ' at the height-based count.
        grCot.Rows = 1
        grCot.Rows = (grCot.Height / 235)
    End Sub

    Private Sub lstTpFolha_Click() Handles lstTpFolha.Click
        grCot.Rows = 1
        grCot.Rows = (grCot.Height / 235)
    End Sub

    ''' <summary>
    ''' Choosing optOpc(1), the project filter, disables opRes(0) and forces opRes(1), so a
    ''' project-filtered print always uses the second report of the pair.
    ''' </summary>
    Private Sub optOpc_Click(ByRef Index As Short)
        If Index = 0 Then
            opRes(0).Enabled = True
            opRes(1).Enabled = True
            opRes(0).Value = True
        End If
        If Index = 1 Then
            opRes(0).Enabled = False
            opRes(1).Enabled = True
            opRes(1).Value = True
        End If
    End Sub


    ''' <summary>
    ''' Index 0 is the project picklist and index 1 is the indicator picklist. Clearing a picklist
    ''' clears what depends on it.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        Select Case Indice
            Case 0
                If Status = False Then
                    sProjeto = ""
                    Me.txNomeProjeto.Text = ""
                    ' With no project, the project filter option cannot be chosen.
                    optOpc(1).Enabled = False
                Else
                    sProjeto = PL1.Retorno1
                    Me.txNomeProjeto.Text = PL1.Retorno2
                    optOpc(1).Enabled = True
                End If

            Case 1
                If Status = False Then
                    ' Clearing the indicator also empties the quotation fields and disables
                    ' cmdCotacao, so IMPRIME keeps f at 1.
                    Me.txCodIndic.Text = ""
                    Me.txNomeIndic.Text = ""
                    Me.cmdCotacao.Enabled = False
                    Me.txeDataCotac.Text = ""
                    Me.txValorCotac.Text = ""
                    Me.txMultiplCotac.Text = ""
                    Me.txDivisCotac.Text = ""
                Else
                    Me.txCodIndic.Text = PL1.Retorno1
                    Me.txNomeIndic.Text = PL1.Retorno2
                    Me.cmdCotacao.Enabled = True
                End If
        End Select
        MousePointer = vbNormal
    End Sub

    Private Sub txeCompet_Change() Handles txeCompet.Change
        ' An empty competence disables the rate and summary commands and tab 3, and empties the
        ' grid.
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) = "" Then
            SSTab1.TabEnabled(3) = False
            cmdGeraRateio.Enabled = False
            cmdFolhaResumo.Enabled = False
            grCot.Rows = 1
            grCot.Rows = (grCot.Height / 230)
        End If

    End Sub

    Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            ' Both the numeric and text forms of the competence are set from the box; an empty box
            ' sets them to 0 and "".
            llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If
    End Sub

    ''' <summary>
    ''' Construction goes through InitializeComponents, which builds the control arrays. optOpc and
    ''' opRes list their _001 control first, so index 0 in the handlers above is that control.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_000, cmdPLst_001})
        optOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {optOpc_001, optOpc_000})
        opRes = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opRes_001, opRes_000})
        MyBase.ObjectIsInitializing = False
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component list
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
