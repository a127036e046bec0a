' Three database lookups that fill form-level fields for one person and return a status code of 0
' or 1 on success and -1 after a handled error. fPsqFF and fPsqRt read salary type, receipt code,
' person type and labour code for a person and competence from two different tables, and both
' write into the same shared fields, so whichever runs last decides their values. fVerifTransf
' uses the form's search person, filial and date range to decide whether a lotation entry falls in
' the period, and if it does it records the lotation, filial and cost centre that applied just
' before it.
Imports VBLibrary

Partial Friend Class f77GeraIntegracaoCPagarOrig
    Inherits VB6Form


    ''' <summary>
    ''' Clears all five shared fields first, so a person with no matching row leaves them empty
    ''' instead of keeping the previous person's values.
    ''' </summary>
    Private Function fPsqFF(ByVal pCodPessoa As Integer) As Short
        On Error GoTo TrataErro

        sTipoSalario = ""
        sCodRecebimento = ""
        sTipoPessoa = ""
        sCodMaoObra = ""
        sCodTime = ""

        Sql = "SELECT fihTipoSalario, fihCodRecebimento, fihCodMaoObra, fihTipoPessoa, fihCodTime"
        Sql = Sql & " FROM FICHAFINANC_HEADER"
        Sql = Sql & " WHERE fihCodPessoa = " & pCodPessoa
        Sql = Sql & " AND fihDataCompet = " & llCompetencia
        Sql = Sql & " AND fihCodEmpresa='" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
        ' Sorting by validity start and then payment date, both descending, puts the newest header
        ' first, and only that first row is read.
        Sql = Sql & " ORDER BY fihDtInicVigencia DESC, fihDataPagto DESC"

        Dim rstFichaFinanc As ADODB.Recordset
        rstFichaFinanc = CR77LibLogin.HSIS.BDConexao.Execute(Sql)

        If (Not rstFichaFinanc.EOF) Then
            sTipoSalario = rstFichaFinanc.Fields("fihTipoSalario").Value
            sCodRecebimento = rstFichaFinanc.Fields("fihCodRecebimento").Value
            sTipoPessoa = rstFichaFinanc.Fields("fihTipoPessoa").Value
            sCodMaoObra = rstFichaFinanc.Fields("fihCodMaoObra").Value
            ' Prefixing an empty string turns a Null time code into an empty string. The four
            ' assignments above have no such guard.
            sCodTime = "" & rstFichaFinanc.Fields("fihCodTime").Value
        End If

        fPsqFF = 0

Sair:
        ' Sair is reached on both the normal path and the error path, so the recordset is closed
        ' once either way.
        If Not rstFichaFinanc Is Nothing Then
            rstFichaFinanc.Close()
        End If
        rstFichaFinanc = Nothing
        Exit Function

TrataErro:
        ' Ignore resumes at the statement after the one that failed. Any other answer returns -1
        ' through Sair.
        Select Case CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Pesquisa Ficha Financeira")
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
        fPsqFF = -1
        Resume Sair

    End Function


    ''' <summary>
    ''' Works like fPsqFF but against RATEIO_LOTAC, and clears only four fields, so sCodTime keeps
    ''' whatever value it held before.
    ''' </summary>
    Private Function fPsqRt(ByVal pCodPessoa As Integer) As Short
        On Error GoTo TrataErro

        sTipoSalario = ""
        sCodRecebimento = ""
        sTipoPessoa = ""
        sCodMaoObra = ""

        Sql = "SELECT rtlTipoSalario, rtlCodRecebimento, rtlCodMaoObra, rtlTipoPessoa"
        Sql = Sql & " FROM RATEIO_LOTAC"
        Sql = Sql & " WHERE rtlCodPessoa = " & pCodPessoa
        Sql = Sql & " AND rtlDataCompet = " & llCompetencia
        Sql = Sql & " AND rtlCodEmpresa='" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
        Sql = Sql & " ORDER BY rtlDataPagto Desc"

        Dim rstRateioLotac As ADODB.Recordset
        rstRateioLotac = CR77LibLogin.HSIS.BDConexao.Execute(Sql)

        If (Not rstRateioLotac.EOF) Then
            sTipoSalario = rstRateioLotac.Fields("rtlTipoSalario").Value
            sCodRecebimento = rstRateioLotac.Fields("rtlCodRecebimento").Value
            sTipoPessoa = rstRateioLotac.Fields("rtlTipoPessoa").Value
            sCodMaoObra = rstRateioLotac.Fields("rtlCodMaoObra").Value
        End If

        fPsqRt = 0

Sair:
        If Not rstRateioLotac Is Nothing Then
            rstRateioLotac.Close()
        End If
        rstRateioLotac = Nothing
        Exit Function

TrataErro:
        Select Case CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Inclusão de Ocorrência")
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
        fPsqRt = -1
        Resume Sair

    End Function

    ''' <summary>
    ''' Returns 1 when a prior lotation is found and 0 (False) when there is no entry in the period,
    ''' the contract starts after the period, or there is no earlier history.
    ''' </summary>
    Private Function fVerifTransf() As Short
        On Error GoTo TrataErro

        sCodLotacGer = ""
        sCodCCustoGer = ""
        iNroFilialGer = 0

        Sql = "SELECT PESSOA_FUNC.pfuDtInicioContrato, HIST_LOTACAO.*"
        Sql = Sql & " FROM PESSOA_FUNC, HIST_LOTACAO"
        Sql = Sql & " WHERE pfuCodPessoa=" & lCodPessoaPsq
        Sql = Sql & " AND pfuCodPessoa = hltCodPessoa"
        Sql = Sql & " AND hltCodEmpresa ='" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
        Sql = Sql & " AND hltNroFilial = " & iFilialPsq
        Sql = Sql & " AND hltDataEntrada <= " & CR77Lib.oLib.CR_FormatData(dtFim, CR77LibLogin.HSIS.BDClasse)
        Sql = Sql & " AND hltDataEntrada >= " & CR77Lib.oLib.CR_FormatData(dtInicio, CR77LibLogin.HSIS.BDClasse)
        Dim rstVerifTransferencia As ADODB.Recordset
        rstVerifTransferencia = CR77LibLogin.HSIS.BDConexao.Execute(Sql)

        If rstVerifTransferencia.EOF Then
            fVerifTransf = False
        Else
            ' Both dates are formatted as yyyy/mm/dd strings, so comparing the strings gives date
            ' order. Only the first joined row's contract start is checked.
            If (VB6Methods.Format6(rstVerifTransferencia.Fields("pfuDtInicioContrato").Value, "yyyy/mm/dd", 0, 0) > VB6Methods.Format6(dtInicio, "yyyy/mm/dd", 0, 0)) Then
                fVerifTransf = False
            Else
                ' Unlike the first query, this one has no filial filter, so the newest entry
                ' before dtInicio in any filial supplies the previous lotation and filial.
                Sql = "SELECT * FROM HIST_LOTACAO"
                Sql = Sql & " WHERE hltCodPessoa=" & lCodPessoaPsq
                Sql = Sql & " AND hltCodEmpresa ='" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
                Sql = Sql & " AND hltDataEntrada < " & CR77Lib.oLib.CR_FormatData(dtInicio, CR77LibLogin.HSIS.BDClasse)
                Sql = Sql & " ORDER BY hltDataEntrada DESC"

                ' The recordset is closed before the variable is reused, so each query's recordset
                ' is released before the next one opens.
                rstVerifTransferencia.Close()
                rstVerifTransferencia = Nothing
                rstVerifTransferencia = CR77LibLogin.HSIS.BDConexao.Execute(Sql)

                If rstVerifTransferencia.EOF Then
                    fVerifTransf = False
                Else
                    sCodLotacGer = rstVerifTransferencia.Fields("hltCodLotacao").Value
                    iNroFilialGer = rstVerifTransferencia.Fields("hltNroFilial").Value

                    Sql = "SELECT * FROM MAPA_CUSTO"
                    ' The cost-centre mapping is keyed by CR77Lib.P_EmpLotac rather than
                    ' HSIS.CodEmpresa. If no mapping exists, sCodCCustoGer stays empty but the
                    ' result is still 1.
                    Sql = Sql & " WHERE mapCodEmpresa = '" & Replace(CR77Lib.P_EmpLotac, "'", "''") & "'"
                    Sql = Sql & " AND mapCodLotacao = '" & Replace(sCodLotacGer, "'", "''") & "'"

                    rstVerifTransferencia.Close()
                    rstVerifTransferencia = Nothing
                    rstVerifTransferencia = CR77LibLogin.HSIS.BDConexao.Execute(Sql)
                    If Not rstVerifTransferencia.EOF Then
                        sCodCCustoGer = rstVerifTransferencia.Fields("mapCodCentroCusto").Value
                    End If

                    fVerifTransf = 1

                End If
            End If
        End If

Sair:
        If Not rstVerifTransferencia Is Nothing Then
            rstVerifTransferencia.Close()
        End If
        rstVerifTransferencia = Nothing
        Exit Function

TrataErro:
        Select Case CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Verif. Transf. Lotação")
            ' Retry re-runs the statement that failed, and Ignore continues with the next one.
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
        fVerifTransf = -1
        Resume Sair
    End Function
End Class
