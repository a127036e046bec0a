' Helpers for this form that look up payroll and calendar data through ADODB queries on
' HSIS.BDConexao, plus two button handlers. fPsqFF and fPsqRt both fill the same form-level fields
' (sTipoSalario, sCodRecebimento, sTipoPessoa, sCodMaoObra), and fVerifTransf fills sCodLotacGer,
' iNroFilialGer and sCodCCustoGer, so callers read those fields after the call rather than a
' return value. The Short functions return 0 or 1 on a normal finish and -1 after a handled error,
' while fBuscaCalendario returns a Boolean and passes its results back ByRef. Every routine closes
' its recordset at one shared exit label, which the error handler also reaches.
Partial Class f77GeraIntegracaoCPagar
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Tries up to four queries in a fixed order and stops at the first one that returns a row:
    ''' this company and branch, this company and branch 0, company '000' with the branch from the
    ''' parameter lookup, and company '000' with branch 0. It returns True with code and description
    ''' from the first row of the matching query.
    ''' </summary>
    Private Function fBuscaCalendario(ByVal pCodEmpresa As String, ByVal pNroFilial As Short, ByRef pCodCalend As String, ByRef pDenCalend As String) As Boolean
        Dim RdoBuscaCal As ADODB.Recordset
        Dim SqlBuscaCal As String = ""
        Dim lExecFilial As Short
        Dim lRetFilial As String = ""

        On Error GoTo Trata_Erro

        ' Clearing the outputs first means a caller sees empty strings when no tier matches or
        ' when an error ends the function.
        pCodCalend = ""
        pDenCalend = ""

        SqlBuscaCal = "SELECT * FROM FIN_CALEND_HEADER"
        ' Doubling single quotes keeps the company code inside the SQL literal.
        SqlBuscaCal = SqlBuscaCal & " WHERE CodEmpresa = '" & Replace(pCodEmpresa, "'", "''") & "'"
        SqlBuscaCal = SqlBuscaCal & " AND NroFilial = " & pNroFilial
        ' Only calendars whose Habilitado is null or 0 are accepted in every tier.
        SqlBuscaCal = SqlBuscaCal & " AND (Habilitado Is Null OR Habilitado = 0)"
        RdoBuscaCal = HSIS.BDConexao.Execute(SqlBuscaCal)
        If Not RdoBuscaCal.EOF Then
            pCodCalend = RdoBuscaCal.Fields("CodCalend").Value
            pDenCalend = RdoBuscaCal.Fields("Descricao").Value
            fBuscaCalendario = True
            GoTo Exit_Function
        End If

        SqlBuscaCal = "SELECT * FROM FIN_CALEND_HEADER"
        SqlBuscaCal = SqlBuscaCal & " WHERE CodEmpresa = '" & Replace(pCodEmpresa, "'", "''") & "'"
        SqlBuscaCal = SqlBuscaCal & " AND NroFilial = 0"
        SqlBuscaCal = SqlBuscaCal & " AND (Habilitado Is Null OR Habilitado = 0)"
        ' The previous recordset is closed before the variable is reused for the next query.
        If Not RdoBuscaCal Is Nothing Then RdoBuscaCal.Close()
        RdoBuscaCal = Nothing
        RdoBuscaCal = HSIS.BDConexao.Execute(SqlBuscaCal)
        If Not RdoBuscaCal.EOF Then
            pCodCalend = RdoBuscaCal.Fields("CodCalend").Value
            pDenCalend = RdoBuscaCal.Fields("Descricao").Value
            fBuscaCalendario = True
            GoTo Exit_Function
        End If

        ' If the parameter lookup fails, lRetFilial stays "" and Val("") gives 0, so the third
        ' query asks for company '000', branch 0, the same as the fourth.
        If oFAD.CR_fGetParamGEF(2, pCodEmpresa, pNroFilial, 49, lRetFilial) Then lExecFilial = 1 Else lExecFilial = 0

        SqlBuscaCal = "SELECT * FROM FIN_CALEND_HEADER"
        SqlBuscaCal = SqlBuscaCal & " WHERE CodEmpresa = '000'"
        SqlBuscaCal = SqlBuscaCal & " AND NroFilial = " & Val(lRetFilial)
        SqlBuscaCal = SqlBuscaCal & " AND (Habilitado Is Null OR Habilitado = 0)"
        If Not RdoBuscaCal Is Nothing Then RdoBuscaCal.Close()
        RdoBuscaCal = Nothing
        RdoBuscaCal = HSIS.BDConexao.Execute(SqlBuscaCal)
        If Not RdoBuscaCal.EOF Then
            pCodCalend = RdoBuscaCal.Fields("CodCalend").Value
            pDenCalend = RdoBuscaCal.Fields("Descricao").Value
            fBuscaCalendario = True
            GoTo Exit_Function
        End If

        SqlBuscaCal = "SELECT * FROM FIN_CALEND_HEADER"
        SqlBuscaCal = SqlBuscaCal & " WHERE CodEmpresa = '000'"
        SqlBuscaCal = SqlBuscaCal & " AND NroFilial = 0"
        SqlBuscaCal = SqlBuscaCal & " AND (Habilitado Is Null OR Habilitado = 0)"
        If Not RdoBuscaCal Is Nothing Then RdoBuscaCal.Close()
        RdoBuscaCal = Nothing
        RdoBuscaCal = HSIS.BDConexao.Execute(SqlBuscaCal)
        If Not RdoBuscaCal.EOF Then
            pCodCalend = RdoBuscaCal.Fields("CodCalend").Value
            pDenCalend = RdoBuscaCal.Fields("Descricao").Value
            fBuscaCalendario = True
            GoTo Exit_Function
        Else
            ' Reached only when all four queries came back empty.
            fBuscaCalendario = False
        End If

' Shared cleanup for the success paths, the no-match path and the error handler.
Exit_Function:
        If Not RdoBuscaCal Is Nothing Then RdoBuscaCal.Close()
        RdoBuscaCal = Nothing
        SqlBuscaCal = ""
        Exit Function

Trata_Erro:
        ' A handler result of 4 retries the failing statement and 5 skips to the next one. Any
        ' other result makes the function return False.
        lExecFilial = oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Calendário")
        Select Case lExecFilial
            Case Is = 4
                Resume
            Case Is = 5
                Resume Next
        End Select
        fBuscaCalendario = False
        Resume Exit_Function
        Resume
    End Function

    ''' <summary>
    ''' Loads the latest FICHAFINANC_HEADER row for the person in any competence held in
    ''' vtCompetencia. It returns 0 even when no row exists; the shared fields are then left empty.
    ''' </summary>
    Private Function fPsqFF(ByVal pCodPessoa As Int32) As Short
        Dim RdoSalarF As ADODB.Recordset
        Dim lExecFF As Short
        Dim iLaco As Short

        On Error GoTo Trata_Erro

        sTipoSalario = ""
        sCodRecebimento = ""
        sTipoPessoa = ""
        sCodMaoObra = ""
        sCodTime = ""

        Sql = "SELECT fihTipoSalario, fihCodRecebimento, fihCodMaoObra, fihTipoPessoa, fihCodTime"
        Sql = Sql & " FROM FICHAFINANC_HEADER"
        Sql = Sql & " WHERE fihCodPessoa = " & pCodPessoa
        ' Indexing starts at 1, so element 0 of vtCompetencia is never used. With two entries a
        ' and b, the clause becomes "AND (fihDataCompet = a OR fihDataCompet = b)".
        For iLaco = 1 To UBound(vtCompetencia)
            If iLaco = 1 Then
                Sql = Sql & " AND (fihDataCompet = " & vtCompetencia(iLaco)
            Else
                Sql = Sql & " OR fihDataCompet = " & vtCompetencia(iLaco)
            End If
        Next
        Sql = Sql & ")"
        Sql = Sql & " AND fihCodEmpresa='" & Replace(HSIS.CodEmpresa, "'", "''") & "'"
        ' Sorting descending puts the row with the latest validity start, then the latest payment
        ' date, first; only that row is read.
        Sql = Sql & " ORDER BY fihDtInicVigencia DESC, fihDataPagto DESC"

        RdoSalarF = HSIS.BDConexao.Execute(Sql)
        If Not RdoSalarF.EOF Then
            sTipoSalario = RdoSalarF.Fields("fihTipoSalario").Value
            sCodRecebimento = RdoSalarF.Fields("fihCodRecebimento").Value
            sTipoPessoa = RdoSalarF.Fields("fihTipoPessoa").Value
            sCodMaoObra = RdoSalarF.Fields("fihCodMaoObra").Value
            ' Concatenating with "" turns a null fihCodTime into an empty string. The other four
            ' columns are assigned directly.
            sCodTime = "" & RdoSalarF.Fields("fihCodTime").Value
        End If

        fPsqFF = 0

Exit_Function:
        If Not RdoSalarF Is Nothing Then RdoSalarF.Close()
        RdoSalarF = Nothing
        Exit Function

Trata_Erro:
        lExecFF = oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Pesquisa Ficha Financeira")
        Select Case lExecFF
            ' Only a handler result of 5 resumes. Any other result returns -1, and there is no
            ' retry case here.
            Case Is = 5
                Resume Next
        End Select
        fPsqFF = -1
        Resume Exit_Function
    End Function

    ''' <summary>
    ''' Reads the same four fields from RATEIO_LOTAC for the single competence in llCompetencia and
    ''' takes the row with the latest payment date. sCodTime is not touched, so it keeps whatever an
    ''' earlier fPsqFF call left.
    ''' </summary>
    Private Function fPsqRt(ByVal pCodPessoa As Int32) As Short
        Dim RdoPsqRT As ADODB.Recordset
        Dim lExecRT As Short

        On Error GoTo Trata_Erro

        sTipoSalario = ""
        sCodRecebimento = ""
        sTipoPessoa = ""
        sCodMaoObra = ""

        Sql = "SELECT rtlTipoSalario, rtlCodRecebimento, rtlCodMaoObra, rtlTipoPessoa"
        Sql = Sql & " FROM RATEIO_LOTAC"
        Sql = Sql & " WHERE rtlCodPessoa = " & pCodPessoa
        Sql = Sql & " AND rtlDataCompet = " & llCompetencia
        Sql = Sql & " AND rtlCodEmpresa='" & Replace(HSIS.CodEmpresa, "'", "''") & "'"
        Sql = Sql & " ORDER BY rtlDataPagto Desc"

        RdoPsqRT = HSIS.BDConexao.Execute(Sql)
        If Not RdoPsqRT.EOF Then
            sTipoSalario = RdoPsqRT.Fields("rtlTipoSalario").Value
            sCodRecebimento = RdoPsqRT.Fields("rtlCodRecebimento").Value
            sTipoPessoa = RdoPsqRT.Fields("rtlTipoPessoa").Value
            sCodMaoObra = RdoPsqRT.Fields("rtlCodMaoObra").Value
        End If

        fPsqRt = 0

Exit_Function:
        If Not RdoPsqRT Is Nothing Then RdoPsqRT.Close()
        RdoPsqRT = Nothing
        Exit Function

Trata_Erro:
        lExecRT = oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Inclusão de Ocorrência")
        Select Case lExecRT
            Case Is = 5
                Resume Next
        End Select
        fPsqRt = -1
        Resume Exit_Function
    End Function

    ''' <summary>
    ''' Returns 1 when the person in lCodPessoaPsq had a lotação entry in branch iFilialPsq between
    ''' dtInicio and dtFim, and also has an earlier lotação. That earlier lotação's code and branch
    ''' are stored, along with its cost centre when one is mapped. It returns 0 when either
    ''' condition fails and -1 after a handled error.
    ''' </summary>
    Private Function fVerifTransf() As Short
        Dim lExecVT As Short
        Dim RdoPsqLotac As ADODB.Recordset

        On Error GoTo Trata_Erro

        sCodLotacGer = ""
        sCodCCustoGer = ""
        iNroFilialGer = 0

        Sql = "SELECT PESSOA_FUNC.pfuDtInicioContrato, HIST_LOTACAO.*"
        Sql = Sql & " FROM PESSOA_FUNC, HIST_LOTACAO"
        Sql = Sql & " WHERE pfuCodPessoa=" & lCodPessoaPsq
        Sql = Sql & " AND pfuCodPessoa = hltCodPessoa"
        Sql = Sql & " AND hltCodEmpresa ='" & Replace(HSIS.CodEmpresa, "'", "''") & "'"
        Sql = Sql & " AND hltNroFilial = " & iFilialPsq
        ' oLib formats the dates for the database type in HSIS.BDClasse, and both ends of the
        ' range are inclusive.
        Sql = Sql & " AND hltDataEntrada <= " & oLib.CR_FormatData(dtFim, HSIS.BDClasse)
        Sql = Sql & " AND hltDataEntrada >= " & oLib.CR_FormatData(dtInicio, HSIS.BDClasse)
        RdoPsqLotac = HSIS.BDConexao.Execute(Sql)

        If RdoPsqLotac.EOF Then
            fVerifTransf = 0
        Else
            ' Both dates are compared as "yyyy/mm/dd" text, which sorts in date order. A contract
            ' that starts after dtInicio returns 0 without looking for an earlier lotação.
            If VBLibrary.VB6Methods.Format6(RdoPsqLotac.Fields("pfuDtInicioContrato").Value, "yyyy/mm/dd", 0, 0) > VBLibrary.VB6Methods.Format6(dtInicio, "yyyy/mm/dd", 0, 0) Then
                fVerifTransf = 0
                GoTo Exit_Function
            End If

            Sql = "SELECT * FROM HIST_LOTACAO"
            Sql = Sql & " WHERE hltCodPessoa=" & lCodPessoaPsq
            Sql = Sql & " AND hltCodEmpresa ='" & Replace(HSIS.CodEmpresa, "'", "''") & "'"
            ' This query drops the branch filter and keeps only entries strictly before dtInicio,
            ' newest first. The earlier lotação can therefore belong to another branch.
            Sql = Sql & " AND hltDataEntrada < " & oLib.CR_FormatData(dtInicio, HSIS.BDClasse)
            Sql = Sql & " ORDER BY hltDataEntrada DESC"
            If Not RdoPsqLotac Is Nothing Then RdoPsqLotac.Close()
            RdoPsqLotac = Nothing
            RdoPsqLotac = HSIS.BDConexao.Execute(Sql)
            If RdoPsqLotac.EOF Then
                fVerifTransf = 0
            Else
                sCodLotacGer = RdoPsqLotac.Fields("hltCodLotacao").Value
                iNroFilialGer = RdoPsqLotac.Fields("hltNroFilial").Value

                Sql = "SELECT * FROM MAPA_CUSTO"
                ' The cost-centre map is keyed by P_EmpLotac rather than HSIS.CodEmpresa. When no
                ' mapping exists, sCodCCustoGer stays "" and the function still returns 1.
                Sql = Sql & " WHERE mapCodEmpresa = '" & Replace(P_EmpLotac, "'", "''") & "'"
                Sql = Sql & " AND mapCodLotacao = '" & Replace(sCodLotacGer, "'", "''") & "'"
                If Not RdoPsqLotac Is Nothing Then RdoPsqLotac.Close()
                RdoPsqLotac = Nothing
                RdoPsqLotac = HSIS.BDConexao.Execute(Sql)
                If Not RdoPsqLotac.EOF Then
                    sCodCCustoGer = RdoPsqLotac.Fields("mapCodCentroCusto").Value
                End If

                fVerifTransf = 1
            End If
        End If

Exit_Function:
        If Not RdoPsqLotac Is Nothing Then RdoPsqLotac.Close()
        RdoPsqLotac = Nothing
        Exit Function

Trata_Erro:
        lExecVT = oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Verif. Transf. Lotação")
        Select Case lExecVT
            ' As in fBuscaCalendario, 4 retries the failing statement and 5 skips it; anything
            ' else returns -1.
            Case Is = 4
                Resume
            Case Is = 5
                Resume Next
        End Select
        fVerifTransf = -1
        Resume Exit_Function
    End Function

    Private Sub cmdDesmFilTodos_Click() Handles cmdDesmFilTodos.Click
        Dim iLaco As Short

        ' Clears the selection of every entry in the branch list.
        For iLaco = 0 To lstFilial.ListCount - 1
            lstFilial.Selected(iLaco) = False
        Next
    End Sub

    Private Sub CmdDesTodasFolhas_Click() Handles CmdDesTodasFolhas.Click
        Dim iLaco As Short

        ' Both competence fields must be valid before the grid is touched. An invalid one shows
        ' message 535, switches to the first tab and puts focus on the bad field.
        If oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crCompetenciaInvalida Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompet.SetFocus()
            Exit Sub
        End If

        If oLib.CR_fValidaCompetencia(txeCompetF.FormattedText) = CRLib80.crEnumValCompetencia.crCompetenciaInvalida Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompetF.SetFocus()
            Exit Sub
        End If

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        ' Grid rows from 1 onward are scanned. Each row with text in column 0 gets the picture in
        ' column 2 replaced by an empty one, and sBuscaFolhas then runs once under the hourglass
        ' pointer.
        For iLaco = 1 To grEspPg.Rows - 1
            grEspPg.Row = iLaco
            grEspPg.Col = 0
            If grEspPg.Text <> "" Then
                grEspPg.Col = 2
                grEspPg.CellPicture = VBLibrary.VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
        Next
        sBuscaFolhas()
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

End Class
