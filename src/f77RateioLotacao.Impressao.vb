' Prints the payroll allocation report by lotação for the payroll sheets checked in the grid. It
' makes two passes over the grid. The first pass counts the checked rows so the form-level arrays
' vtCodFolha, vtDtInicVigencia, vtDtFimVigencia, vtTpFol and vtCaracFolha can be sized. The second
' pass fills those arrays. It then checks the quotation inputs and builds a record-selection
' formula from the company, filial, lotação, competência and each sheet's criteria. Finally it
' fills numbered report formulas, picks a report file from the summary option and runs Report1.
Partial Friend Class f77RateioLotacao
    Inherits VBLibrary.VB6Form

    '
    'Form: F77RCLOT
    '                 IMPLEMENTAÇÃO DO RATEIO DA FOLHA DE PAGAMENTO                   '
    '                     ASSOCIADO(A) AS ESTRUTURAS DE LOTAÇÃO                       '

    Private Sub cmdImprime_Click() Handles cmdImprime.Click
        ' Any runtime error jumps to CR_TrataErro, which shows it and resumes at CR_SaidaErro, so
        ' the cursor is always restored.
        On Error GoTo CR_TrataErro
        Dim nPosEstrut, nCntaFolha, i, iTmp, iLinhas As Short
        Dim dFatorCont As Double
        Dim iTpFol As Short
        Dim iCarFol As Short
        Dim sSelFormLotac As String

        nPosEstrut = 0
        sSelFormLotac = ""
        If Me.opEstrLot(1).Value Then
            ' nPosEstrut stays 0 unless the positional structure is chosen; it is later the prefix
            ' length for startswith and the NroPosLot value.
            nPosEstrut = oModObj.CR_f76LotacaoNroPosicoes(nroPrm)
        End If
        ' Row 0 is the header, so data rows run from 1 to Rows - 1.
        iLinhas = Me.grCot.Rows - 1
        nCntaFolha = 0
        For iTmp = 1 To iLinhas
            Me.grCot.Row = iTmp
            Me.grCot.Col = 2
            ' A row counts as checked when its column-2 picture is the same object as
            ' picOk.Picture, compared by reference.
            If Me.grCot.CellPicture Is Me.picOk.Picture Then
                nCntaFolha = nCntaFolha + 1
            End If
        Next
        ' ReDim to the count gives indices 0..n, and filling starts at 1, so index 0 stays unused
        ' and UBound equals the number of checked sheets.
        ReDim Me.vtCodFolha(nCntaFolha)
        ReDim Me.vtDtInicVigencia(nCntaFolha)
        ReDim Me.vtDtFimVigencia(nCntaFolha)
        ReDim Me.vtTpFol(nCntaFolha)
        ReDim Me.vtCaracFolha(nCntaFolha)
        ' The counter is reset so the second pass fills the same 1..n slots it counted.
        nCntaFolha = 0
        For i = 1 To iLinhas
            Me.grCot.Row = i
            Me.grCot.Col = 2
            If Me.grCot.CellPicture Is Me.picOk.Picture Then
                nCntaFolha = nCntaFolha + 1
                Me.grCot.Col = 0
                iTmp = InStr(Me.grCot.Text, ".")
                ' The code joins the text before the first dot with its last two characters; for
                ' example "123.45" becomes "12345".
                Me.vtCodFolha(nCntaFolha) = Strings.Left(Me.grCot.Text, iTmp - 1) & Strings.Right(Me.grCot.Text, 2)
                Me.grCot.Col = 3
                Me.vtDtInicVigencia(nCntaFolha) = Me.grCot.Text
                Me.grCot.Col = 4
                Me.vtDtFimVigencia(nCntaFolha) = Me.grCot.Text
                Me.grCot.Col = 5
                iTpFol = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(Me.vtCodFolha(nCntaFolha)))
                Me.vtTpFol(nCntaFolha) = iTpFol
                ' The column-5 text and the sheet type looked up above are converted into the
                ' numeric characteristic stored for the filter.
                iCarFol = CR_fCaracFolhaNum(Me.grCot.Text, iTpFol)
                Me.vtCaracFolha(nCntaFolha) = iCarFol
            End If
        Next
        ' When nothing is checked, message 267 is shown and the method stops before the cursor or
        ' report is touched.
        If nCntaFolha = 0 Then
            Call oErr.CR_Msg(267, vbCritical, "Crítica")
            Exit Sub
        End If

        ' The factor stays 1 when no indicator code is given; otherwise all quotation fields must
        ' be filled and the date valid.
        dFatorCont = 1
        If Trim(Me.txCodIndic.Text) <> "" Then
            If Not VBLibrary.VB6Methods.IsDate6(Me.txeDataCotac.Text) Or _
               Trim(Me.txValorCotac.Text) = "" Or _
               Trim(Me.txMultiplCotac.Text) = "" Or _
               Trim(Me.txDivisCotac.Text) = "" Then

                Call oErr.CR_Msg(273, vbInformation, "Crítica")
                Me.cmdCotacao.SetFocus() : Exit Sub
            Else
                ' The text fields are converted implicitly: for value 5, multiplier 2 and divisor
                ' 4 the factor is 2.5.
                dFatorCont = (Me.txValorCotac.Text * Me.txMultiplCotac.Text) / Me.txDivisCotac.Text
            End If
        End If

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        Call CR_s77SetRPreviewDim(Report1, Me.Caption)

        Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
        ' The company condition always comes first, so every later condition can start with AND.
        sSelFormLotac = "{RATEIO_LOTAC.rtlCodEmpresa} = '" & HSIS.CodEmpresa & "'"

        If (Me.opRes(2).Value = True) And (iMetodoRateio = 1) Then
            ' With detailed output and method 1, lotação rows with an empty company code are
            ' accepted too.
            sSelFormLotac = sSelFormLotac & " AND {LOTACAO.lotCodEmpresa} in ['" & P_EmpLotac & "', '']"
        End If
        If Me.optOpc(1).Value = True Then
            sSelFormLotac = sSelFormLotac & " AND {RATEIO_LOTAC.rtlNroFilial} = " & CStr(Val(Me.cbFilial.Text))
        ElseIf Me.optOpc(2).Value = True Then
            If Me.opEstrLot(0).Value Then 'Linear
                sSelFormLotac = sSelFormLotac & " AND {RATEIO_LOTAC.rtlNroFilial} = " & CStr(Val(Me.cbFilial.Text))
                sSelFormLotac = sSelFormLotac & " AND {RATEIO_LOTAC.rtlCodLotacao} = '" & sLotac & "'"
            Else 'Posicao
                sSelFormLotac = sSelFormLotac & " AND {RATEIO_LOTAC.rtlNroFilial} = " & CStr(Val(Me.cbFilial.Text))
                ' Positional structures match on a prefix; for example sLotac "0102030" with
                ' nPosEstrut 4 gives startswith '0102'.
                sSelFormLotac = sSelFormLotac & " AND {RATEIO_LOTAC.rtlCodLotacao} startswith '" & Strings.Left(sLotac, nPosEstrut) & "'"
            End If
        End If
        sSelFormLotac = sSelFormLotac & " AND {RATEIO_LOTAC.rtlDataCompet} = " & CStr(llCompetencia)
        iTmp = VBLibrary.VB6ArrayMethods.UBound6(vtCodFolha, 1)
        For i = 1 To iTmp
            If i = 1 Then
                ' The first sheet opens "((" and later sheets add " OR (", so two sheets give AND
                ' ((A...) OR (B...)).
                sSelFormLotac = sSelFormLotac & " AND ((" & _
                                "{RATEIO_LOTAC.rtlTipoFolhaSecund} = '" & Me.vtCodFolha(i) & "'"

                ' Sheets of type 2 skip the validity dates; the others must match both dates
                ' exactly, rebuilt as Date(y,m,d) from the grid text.
                If Not Me.vtTpFol(i) = 2 Then
                    sSelFormLotac = sSelFormLotac & _
                                    " AND {RATEIO_LOTAC.rtlDtInicVigencia} = Date(" & _
                                    CStr(Year(CDate(Me.vtDtInicVigencia(i)))) & "," & CStr(Month(CDate(Me.vtDtInicVigencia(i)))) & "," & CStr(Day(CDate(Me.vtDtInicVigencia(i)))) & ")"

                    sSelFormLotac = sSelFormLotac & _
                                    " AND {RATEIO_LOTAC.rtlDtFimVigencia} = Date(" & _
                                    CStr(Year(CDate(Me.vtDtFimVigencia(i)))) & "," & CStr(Month(CDate(Me.vtDtFimVigencia(i)))) & "," & CStr(Day(CDate(Me.vtDtFimVigencia(i)))) & ")"
                End If

                ' The characteristic condition closes each sheet's own group.
                sSelFormLotac = sSelFormLotac & _
                                " AND {RATEIO_LOTAC.rtlCaracFolha} = " & CStr(Me.vtCaracFolha(i)) & ")"

            Else
                sSelFormLotac = sSelFormLotac & " OR (" & _
                                "{RATEIO_LOTAC.rtlTipoFolhaSecund} = '" & Me.vtCodFolha(i) & "'"

                If Not Me.vtTpFol(i) = 2 Then
                    sSelFormLotac = sSelFormLotac & _
                                    " AND {RATEIO_LOTAC.rtlDtInicVigencia} = Date(" & _
                                    CStr(Year(CDate(Me.vtDtInicVigencia(i)))) & "," & CStr(Month(CDate(Me.vtDtInicVigencia(i)))) & "," & CStr(Day(CDate(Me.vtDtInicVigencia(i)))) & ")"

                    sSelFormLotac = sSelFormLotac & _
                                    " AND {RATEIO_LOTAC.rtlDtFimVigencia} = Date(" & _
                                    CStr(Year(CDate(Me.vtDtFimVigencia(i)))) & "," & CStr(Month(CDate(Me.vtDtFimVigencia(i)))) & "," & CStr(Day(CDate(Me.vtDtFimVigencia(i)))) & ")"
                End If

                sSelFormLotac = sSelFormLotac & _
                                " AND {RATEIO_LOTAC.rtlCaracFolha} = " & CStr(Me.vtCaracFolha(i)) & ")"

            End If
        Next


        ' This closes the outer parenthesis opened by the first sheet.
        If VBLibrary.VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
            sSelFormLotac = sSelFormLotac & ")"
        End If
        Report1.SelectionFormula = sSelFormLotac

        ' Single quotes in the company name are doubled so the formula's string literal stays
        ' valid.
        Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
        Report1.SetFormula("DtCompetAux= '" & CStr(llCompetencia) & "'", 1)
        Report1.SetFormula("Cotacao= " & oLib.CR_DesformatVlr(CStr(dFatorCont)), 2)
        If Me.opRes(0).Value Then
            Report1.ReportFileName = CR_f76MontaNomeExterno("rrrtem", False, 0)
            ' Formula slots 3 to 5 are blanked when the chosen layout does not use them.
            Report1.SetFormula("", 3) 'FormLotac
            Report1.SetFormula("", 4) 'NroPosLot
            Report1.SetFormula("", 5) 'NomeEstrLot
        ElseIf Me.opRes(1).Value Then
            Report1.ReportFileName = CR_f76MontaNomeExterno("rrrtfl", False, 0)
            Report1.SetFormula("", 3) 'FormLotac
            Report1.SetFormula("", 4) 'NroPosLot
            Report1.SetFormula("", 5) 'NomeEstrLot
        Else
            If iMetodoRateio = 1 Then
                Report1.ReportFileName = CR_f76MontaNomeExterno("rrrtlt", False, 0)
                If opEstrLot(0).Value Then 'Linear
                    ' EstrLot 1 marks a linear structure; 2 also passes the position count and the
                    ' structure name.
                    Report1.SetFormula("EstrLot= 1", 3)
                    Report1.SetFormula("", 4) 'NroPosLot
                    Report1.SetFormula("", 5) 'NomeEstrLot
                Else  'Posicao
                    Report1.SetFormula("EstrLot= 2", 3)
                    Report1.SetFormula("NroPosLot= " & CStr(nPosEstrut), 4)
                    Report1.SetFormula("NomeEstrLot= '" & Me.txSubDvLot.Text & "'", 5)
                End If
            Else
                Report1.ReportFileName = CR_f76MontaNomeExterno("rrrtgp", False, 0)
            End If
        End If

        ' Action(1) returning False reports the report's own error code and message rather than
        ' raising.
        If Not Report1.Action(1) Then
            Call oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
        End If

' Both the normal and the error path end here to reset the hourglass cursor; the earlier Exit Sub
' calls come before it is set.
CR_SaidaErro:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub
CR_TrataErro:
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Impressão", 0)
        Resume CR_SaidaErro
    End Sub

End Class
