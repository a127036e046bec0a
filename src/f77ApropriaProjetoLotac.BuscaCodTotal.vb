' Works out, for one person and a date range, how many days fell under each code in a dated
' history and what share of the range each code holds, then loads the folha-type checklist. The
' two search functions walk their history tables the same way and fill the same three form-level
' parallel arrays (codes, days, shares), which each call resets first, so only the last call's
' result survives. Slot 0 of each array is unused and entries run from 1 to UBound. Errors go to
' oErr and every routine closes its recordset at the shared cleanup label.
Imports ADODB


Partial Friend Class f77ApropriaProjetoLotac
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Code changes dated on or before pDataI fix the code in force at the start; each later change
    ''' closes the interval running since the previous change and credits those days to the code
    ''' that was in force. Example: range 1st to 30th, a change before the start to code 5, and a
    ''' change on the 11th to code 7. Code 5 gets DateDiff(1st, 11th) = 10 days, code 7 gets 19 + 1
    ''' = 20 days, and the shares become 0.333333 and 0.666667.
    ''' </summary>
    Private Function fBuscaCodGPSTotal(ByVal pCodPessoa, ByVal pDataI, ByVal pDataF) As Boolean

        Dim sSql As String = ""
        Dim oRs As ADODB.Recordset
        Dim i As Integer
        Dim j As Integer
        Dim dtDataIAux As Date
        Dim nDias As Integer
        Dim sCodLoc As String
        Dim bAchou As Boolean
        Dim nTotDias As Integer

        On Error GoTo TrataErro

        ' Resetting to one unused slot makes UBound equal to the number of codes found so far.
        ReDim vtCodLotGpsHT(0)
        ReDim vtDiasHT(0)
        ReDim vtPercHT(0)

        fBuscaCodGPSTotal = False

        sSql = "SELECT * FROM HIST_COD_GFIP "
        sSql = sSql & " WHERE hcgCodPessoa = " & pCodPessoa
        ' Only changes up to the range end are read, so the last change date can never fall after
        ' pDataF.
        sSql = sSql & " AND hcgDataCodigo <= " & oLib.CR_FormatData(pDataF, HSIS.BDClasse)
        sSql = sSql & " AND hcgCodEmpresa = " & "'" & Replace(HSIS.CodEmpresa, "'", "''") & "'"
        sSql = sSql & " ORDER BY hcgDataCodigo ASC"

        oRs = HSIS.BDConexao.Execute(sSql)

        ' With no history, the whole inclusive range goes to the person's current code from
        ' dsethd, with a share of 100.
        If oRs.EOF Then
            ReDim Preserve vtCodLotGpsHT(1)
            vtCodLotGpsHT(UBound(vtCodLotGpsHT)) = dsethd.Fields("fihCodGRPS").Value
            ReDim Preserve vtDiasHT(1)
            vtDiasHT(UBound(vtDiasHT)) = DateDiff("d", pDataI, pDataF) + 1
            ReDim Preserve vtPercHT(1)
            vtPercHT(UBound(vtPercHT)) = 100
            fBuscaCodGPSTotal = True
            GoTo fim
        End If

        j = 0
        Do While Not oRs.EOF

            ' The latest change on or before the start wins because the rows come in ascending
            ' date order.
            If DateDiff("d", pDataI, oRs.Fields("hcgDataCodigo").Value) <= 0 Then
                dtDataIAux = pDataI
                If Not IsNumeric(oRs.Fields("hcgReserva").Value) Then
                    sCodLoc = dsethd.Fields("fihCodGRPS").Value
                Else
                    sCodLoc = Val(oRs.Fields("hcgReserva").Value)
                End If
                j = 1
            Else
                ' j is 0 until a change has set the code in force, so days before the first change
                ' go to dsethd's current code.
                If j = 0 Then
                    nDias = DateDiff("d", pDataI, oRs.Fields("hcgDataCodigo").Value)
                    sCodLoc = dsethd.Fields("fihCodGRPS").Value
                Else
                    If j = 1 Then
                        nDias = DateDiff("d", dtDataIAux, oRs.Fields("hcgDataCodigo").Value)
                    Else
                        nDias = DateDiff("d", dtDataIAux, oRs.Fields("hcgDataCodigo").Value)
                    End If
                End If
                bAchou = False
                ' A code seen again adds to its existing entry. When the loop finds no match, it
                ' leaves i at UBound + 1, so the ReDim below appends exactly one slot.
                For i = 1 To UBound(vtCodLotGpsHT)
                    If vtCodLotGpsHT(i) = sCodLoc Then
                        vtDiasHT(i) += nDias
                        bAchou = True
                    End If
                Next
                If Not bAchou Then
                    ReDim Preserve vtCodLotGpsHT(i)
                    vtCodLotGpsHT(i) = sCodLoc
                    ReDim Preserve vtDiasHT(i)
                    vtDiasHT(i) = nDias
                    ReDim Preserve vtPercHT(i)
                    vtPercHT(i) = 0
                End If

                ' This change now opens the next interval. Its own day is counted there, which is
                ' why interior intervals get no + 1.
                dtDataIAux = oRs.Fields("hcgDataCodigo").Value
                If Not IsNumeric(oRs.Fields("hcgReserva").Value) Then
                    sCodLoc = dsethd.Fields("fihCodGRPS").Value
                Else
                    sCodLoc = Val(oRs.Fields("hcgReserva").Value)
                End If
                j = 2
            End If

            oRs.MoveNext()
        Loop
        ' The last interval runs through pDataF inclusive, hence the + 1.
        nDias = DateDiff("d", dtDataIAux, pDataF) + 1
        bAchou = False
        For i = 1 To UBound(vtCodLotGpsHT)
            If vtCodLotGpsHT(i) = sCodLoc Then
                vtDiasHT(i) += nDias
                bAchou = True
            End If
        Next
        If Not bAchou Then
            ReDim Preserve vtCodLotGpsHT(i)
            vtCodLotGpsHT(i) = sCodLoc
            ReDim Preserve vtDiasHT(i)
            vtDiasHT(i) = nDias
            ReDim Preserve vtPercHT(i)
            vtPercHT(i) = 0
        End If

        nTotDias = 0
        For i = 1 To UBound(vtCodLotGpsHT)
            nTotDias += vtDiasHT(i)
        Next

        For i = 1 To UBound(vtCodLotGpsHT)
            ' Shares are fractions of the summed days, rounded to six decimals.
            vtPercHT(i) = Format((vtDiasHT(i) / nTotDias), "0.000000")
        Next
        fBuscaCodGPSTotal = True

fim:
        ' Reached on success, on the empty-history path and after errors.
        If Not oRs Is Nothing Then oRs.Close()
        oRs = Nothing
        Exit Function

TrataErro:
        ' After an error the arrays may hold a partial result, but the function returns False.
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código GPS - Histórico Total")
        fBuscaCodGPSTotal = False
        Resume fim

    End Function

    ''' <summary>
    ''' Same interval walk as fBuscaCodGPSTotal, over HIST_LOTACAO by entry date. Here the code is
    ''' always taken from hltCodLotacao, with fihCodLotacao from dsethd as the default for days
    ''' before the first entry.
    ''' </summary>
    Private Function fBuscaCodLotTotal(ByVal pCodPessoa As Integer, ByVal pDataI As String, ByVal pDataF As String) As Boolean

        Dim sSql As String = ""
        Dim oRs As ADODB.Recordset
        Dim i As Integer
        Dim j As Integer
        Dim dtDataIAux As Date
        Dim nDias As Integer
        Dim sCodLoc As String
        Dim bAchou As Boolean
        Dim nTotDias As Integer

        On Error GoTo TrataErro

        ReDim vtCodLotGpsHT(0)
        ReDim vtDiasHT(0)
        ReDim vtPercHT(0)

        fBuscaCodLotTotal = False

        sSql = "SELECT * FROM HIST_LOTACAO "
        sSql = sSql & " WHERE hltCodPessoa = " & pCodPessoa
        sSql = sSql & " AND hltDataEntrada <= " & oLib.CR_FormatData(pDataF, HSIS.BDClasse)
        sSql = sSql & " AND hltCodEmpresa = " & "'" & Replace(HSIS.CodEmpresa, "'", "''") & "'"
        sSql = sSql & " ORDER BY hltDataEntrada ASC"

        oRs = HSIS.BDConexao.Execute(sSql)

        If oRs.EOF Then
            ReDim Preserve vtCodLotGpsHT(1)
            vtCodLotGpsHT(UBound(vtCodLotGpsHT)) = dsethd.Fields("fihCodLotacao").Value
            ReDim Preserve vtDiasHT(1)
            vtDiasHT(UBound(vtDiasHT)) = DateDiff("d", pDataI, pDataF) + 1
            ReDim Preserve vtPercHT(1)
            vtPercHT(UBound(vtPercHT)) = 100
            fBuscaCodLotTotal = True
            GoTo fim
        End If

        j = 0
        Do While Not oRs.EOF

            ' An entry on or before pDataI sets the lotação in force at the start of the range.
            If DateDiff("d", pDataI, oRs.Fields("hltDataEntrada").Value) <= 0 Then
                dtDataIAux = pDataI
                sCodLoc = oRs.Fields("hltCodLotacao").Value
                j = 1
            Else
                If j = 0 Then
                    nDias = DateDiff("d", pDataI, oRs.Fields("hltDataEntrada").Value)
                        sCodLoc = dsethd.Fields("fihCodLotacao").Value
                Else
                    If j = 1 Then
                        nDias = DateDiff("d", dtDataIAux, oRs.Fields("hltDataEntrada").Value)
                    Else
                        nDias = DateDiff("d", dtDataIAux, oRs.Fields("hltDataEntrada").Value)

                    End If
                End If

                bAchou = False
                ' Same merge-or-append search as the GPS version, with i ending at UBound + 1 when
                ' nothing matches.
                For i = 1 To UBound(vtCodLotGpsHT)
                    If vtCodLotGpsHT(i) = sCodLoc Then
                        vtDiasHT(i) += nDias
                        bAchou = True
                    End If
                Next
                If Not bAchou Then
                    ReDim Preserve vtCodLotGpsHT(i)
                    vtCodLotGpsHT(i) = sCodLoc
                    ReDim Preserve vtDiasHT(i)
                    vtDiasHT(i) = nDias
                    ReDim Preserve vtPercHT(i)
                    vtPercHT(i) = 0
                End If

                dtDataIAux = oRs.Fields("hltDataEntrada").Value
                ' The entry's lotação becomes the code for the interval it opens.
                sCodLoc = oRs.Fields("hltCodLotacao").Value
                j = 2
            End If

            oRs.MoveNext()
        Loop

        ' The closing interval from the last entry (or from pDataI) to pDataF counts both ends.
        nDias = DateDiff("d", dtDataIAux, pDataF) + 1
        bAchou = False
        For i = 1 To UBound(vtCodLotGpsHT)
            If vtCodLotGpsHT(i) = sCodLoc Then
                vtDiasHT(i) += nDias
                bAchou = True
            End If
        Next
        If Not bAchou Then
            ReDim Preserve vtCodLotGpsHT(i)
            vtCodLotGpsHT(i) = sCodLoc
            ReDim Preserve vtDiasHT(i)
            vtDiasHT(i) = nDias
            ReDim Preserve vtPercHT(i)
            vtPercHT(i) = 0
        End If

        nTotDias = 0
        For i = 1 To UBound(vtCodLotGpsHT)
            nTotDias += vtDiasHT(i)
        Next

        For i = 1 To UBound(vtCodLotGpsHT)
            ' The divisor is at least the closing interval's length, since every read entry is
            ' dated no later than pDataF.
            vtPercHT(i) = Format((vtDiasHT(i) / nTotDias), "0.000000")
        Next

        fBuscaCodLotTotal = True

fim:
        If Not oRs Is Nothing Then oRs.Close()
        oRs = Nothing
        Exit Function

TrataErro:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código Lotação - Histórico Total")
        fBuscaCodLotTotal = False
        Resume fim
        Resume

    End Function

    ''' <summary>
    ''' Fills the list with each folha type as its code formatted "00.00", a dash and its name, in
    ''' code order. It checks the types that oModObj reports as selected.
    ''' </summary>
    Private Sub sCarregaTpFol(ByRef pLstTpFol As VBLibrary.VB6CheckedListBox)

        Dim sSql As String = ""
        Dim oRs As ADODB.Recordset
        Dim i As Short
        Dim nRetCall As Short

        On Error GoTo TrataErro

        pLstTpFol.Clear()

        sSql = "SELECT * FROM TIPOFOLHA ORDER BY tflCodFolha"

        oRs = HSIS.BDConexao.Execute(sSql)
        If Not oRs.EOF Then
            i = 0
            Do While Not oRs.EOF
                ' Items are appended at the end, so counter i matches the new item's index for
                ' set_Selected.
                pLstTpFol.AddItem(VBLibrary.VB6Methods.Format6(oRs.Fields("tflCodFolha").Value, "00\.00", 0, 0) & " - " & oRs.Fields("tflDenominRotina").Value, -1)

                ' A return value of 1 marks this folha code as selected for processing, so its
                ' item starts checked.
                If oModObj.CR_f77GetFolhaProcesso(5, "000", oRs.Fields("tflCodFolha").Value) = 1 Then
                    pLstTpFol.set_Selected(i, True)
                End If
                i = i + 1

                oRs.MoveNext()
            Loop
        End If

fim:

        If Not oRs Is Nothing Then oRs.Close()
        oRs = Nothing
        sSql = ""
        Exit Sub

TrataErro:
        nRetCall = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carga Cód. Folhas")
        ' Return 4 retries the failing statement and 5 continues after it. Any other value
        ' abandons the load and goes to cleanup.
        Select Case nRetCall
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        Resume fim

    End Sub

End Class
