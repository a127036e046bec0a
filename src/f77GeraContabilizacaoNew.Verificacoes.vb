' These form routines look up a person's payroll header, apportionment and lotação history for a
' competence, and decide whether a branch or lotação transfer applies. The inputs come from shared
' form fields such as lCodPessoaPsq, compet_ant, llCompetencia, sCodEmpresaProc, P_EmpLotac and
' the outer recordset dset, so callers must set these first. Results are written back to shared
' fields such as sCodEmpr, iNroFilialGer, sCodLotacGer, sCodCCustoGer and the sTipo/sCod
' attributes. Each function returns a Short status, where -1 means an error. All cleanup goes
' through the Resume_Next label, and errors are routed to oErr.CR_TrataErros, where 5 resumes
' after the failing statement, 4 retries it, and any other value forces -1.
Imports ADODB 'ADO DB 
Imports VBLibrary

Partial Friend Class f77GeraContabilizacaoNew
	Inherits VBLibrary.VB6Form

	''' <summary>
	''' Compares the latest header of the previous competence with the current row of dset. It
	''' returns 1 when the company is the same but the branch differs, 0 when there is no earlier
	''' header, the branch is the same or the company differs, and -1 when the lotação has no cost
	''' center or an error occurs.
	''' </summary>
	Private Function fVerifFFTransf() As Short
        On Error GoTo TrataErro

        Dim dset2 As ADODB.Recordset

        ' The fields are cleared so that a 0 or -1 result carries no values over from the previous
        ' person.
        sCodEmpr = ""
        iNroFilialGer = 0
        sCodLotacGer = ""
        sCodCCustoGer = ""

        sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao"
        sql = sql & " FROM FICHAFINANC_HEADER"
        sql = sql & " WHERE fihCodPessoa = " & lCodPessoaPsq
        sql = sql & " AND fihDataCompet = " & compet_ant
        ' With the newest validity start first, and then the newest payment date, only the first
        ' row is read.
        sql = sql & " ORDER BY fihDtInicVigencia DESC,fihDataPagto DESC"

        dset2 = ZENTATRA.BDConexao.Execute(sql)
        If dset2.EOF = True Then
            fVerifFFTransf = 0
            GoTo Resume_Next
        End If

        ' opContbl(0) decides whether dset carries header columns (fih*) or apportionment columns
        ' (rtl*).
        If opContbl(0).Value = True Then
            If dset2.Fields("fihCodEmpresa").Value = dset.Fields("fihCodEmpresa").Value And dset2.Fields("fihNroFilial").Value = dset.Fields("fihNroFilial").Value Then
                fVerifFFTransf = 0
                GoTo Resume_Next
            End If
            ' Reaching this test means the company or branch differs. For example, previous
            ' company 001 branch 2 against current company 001 branch 3 passes both tests and
            ' yields 1 with iNroFilialGer = 2.
            If dset2.Fields("fihCodEmpresa").Value <> dset.Fields("fihCodEmpresa").Value Then
                fVerifFFTransf = 0
                GoTo Resume_Next
            End If
            ' Here the company is taken from dset, while the other branch takes it from dset2.
            ' Both hold the same value, because the company equality test has already passed.
            sCodEmpr = dset.Fields("fihCodEmpresa").Value
            iNroFilialGer = dset2.Fields("fihNroFilial").Value
            sCodLotacGer = dset2.Fields("fihCodLotacao").Value
        Else
            If dset2.Fields("fihCodEmpresa").Value = dset.Fields("rtlCodEmpresa").Value And dset2.Fields("fihNroFilial").Value = dset.Fields("rtlNroFilial").Value Then
                fVerifFFTransf = 0
                GoTo Resume_Next
            End If
            If dset2.Fields("fihCodEmpresa").Value <> dset.Fields("rtlCodEmpresa").Value Then
                fVerifFFTransf = 0
                GoTo Resume_Next
            End If
            sCodEmpr = dset2.Fields("fihCodEmpresa").Value
            iNroFilialGer = dset2.Fields("fihNroFilial").Value
            sCodLotacGer = dset2.Fields("fihCodLotacao").Value
        End If

        sql = "SELECT * FROM MAPA_CUSTO"
        ' When P_EmpLotac is "000", the cost map is looked up under that code instead of the
        ' person's company.
        If P_EmpLotac = "000" Then
            sql = sql & " WHERE mapCodEmpresa = '" & Replace(P_EmpLotac, "'", "''") & "'"
        Else
            sql = sql & " WHERE mapCodEmpresa = '" & Replace(sCodEmpr, "'", "''") & "'"
        End If
        sql = sql & " AND mapCodLotacao = '" & Replace(sCodLotacGer, "'", "''") & "'"
        ' The first recordset is closed before the variable is reused for the map query.
        dset2.Close()
        dset2 = Nothing

        dset2 = ZENTATRA.BDConexao.Execute(sql)

        If Not dset2.EOF Then
            sCodCCustoGer = dset2.Fields("mapCodCentroCusto").Value
        Else
            ' A lotação without a mapping counts as a failure here. fVerifTransf instead still
            ' returns 1 with sCodCCustoGer left empty.
            MsgBox6("Lotação sem centro de custo vinculado! - Lot.: " & sCodLotacGer, MsgBoxStyle.Critical, "VerifFichaTransf")
            fVerifFFTransf = -1
            GoTo Resume_Next
        End If

        fVerifFFTransf = 1

Resume_Next:
        If Not dset2 Is Nothing Then dset2.Close()
        dset2 = Nothing
        Exit Function

TrataErro:
        ' Case 4 re-runs the failing statement, and case 5 continues after it. Any other result
        ' sets -1 and jumps to cleanup.
        Select Case oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. Transf. Ficha Financeira")
            Case 5
                Resume Next
            Case 4
                Resume
        End Select

        fVerifFFTransf = -1
        Resume Resume_Next
    End Function
	''' <summary>
	''' Returns 1 when every lotação of P_EmpLotac has a MAPA_CUSTO row, 0 when at least one lacks
	''' one, and -1 on error.
	''' </summary>
	Private Function fVerVincLot() As Short
		On Error GoTo TrataErro
		
		Dim sSql As String
		
		sSql = ""
		
		sSql = "SELECT lotCodLotacao FROM LOTACAO WHERE lotCodEmpresa='" & Replace(P_EmpLotac, "'", "''") & "'"
		' The NOT IN subquery lists the unmapped lotações, so an empty result means everything is
		' linked.
		sSql = sSql & " AND lotCodLotacao NOT IN (SELECT mapCodLotacao"
        sSql = sSql & " FROM MAPA_CUSTO WHERE mapCodEmpresa='" & Replace(P_EmpLotac, "'", "''") & "')"

        Dim dset3 As Recordset = ZENTATRA.BDConexao.Execute(sSql)
		
		If dset3.EOF = True Then
            fVerVincLot = 1
        Else
            fVerVincLot = 0
        End If
		
Resume_Next: 
        If Not dset3 Is Nothing Then dset3.Close()
        dset3 = Nothing
        sSql = ""
        Exit Function

TrataErro: 
        Select Case oErr.CR_TrataErros(Err.Number, ErrorToString, False, "Verif. vinc. Lotação x CCusto")
            Case 4
                Resume
            Case 5
                Resume Next
        End Select

        fVerVincLot = -1
        Resume Resume_Next
    End Function
	''' <summary>
	''' Loads payroll attributes from the newest header of the given person for llCompetencia in
	''' sCodEmpresaProc. It returns 0 even when no row exists, leaving the fields blank, and -1 only
	''' on error.
	''' </summary>
	Private Function fPsqFF(ByVal pCodPessoa As Integer) As Short
		On Error GoTo TrataErro
		
		Dim dset2 As ADODB.Recordset
		
		sTipoSalario = ""
		sCodRecebimento = ""
		sTipoPessoa = ""
		sCodMaoObra = ""
		sCodTime = ""
		
		sql = "SELECT fihTipoSalario, fihCodRecebimento, fihCodMaoObra, fihTipoPessoa, fihCodTime"
		sql = sql & " FROM FICHAFINANC_HEADER"
		sql = sql & " WHERE fihCodPessoa = " & pCodPessoa
		sql = sql & " AND fihDataCompet = " & llCompetencia
		sql = sql & " AND fihCodEmpresa='" & Replace(sCodEmpresaProc, "'", "''") & "'"
		sql = sql & " ORDER BY fihDtInicVigencia DESC, fihDataPagto DESC"

		dset2 = ZENTATRA.BDConexao.Execute(sql)
		If Not dset2.EOF Then 
			sTipoSalario = dset2.Fields("fihTipoSalario").Value
			sCodRecebimento = dset2.Fields("fihCodRecebimento").Value
			sTipoPessoa = dset2.Fields("fihTipoPessoa").Value
			sCodMaoObra = dset2.Fields("fihCodMaoObra").Value
			' Concatenating with "" turns a Null fihCodTime into an empty string. The other
			' columns are assigned directly.
			sCodTime = "" & dset2.Fields("fihCodTime").Value
		End If
		
		fPsqFF = 0
		
Resume_Next: 
        If Not dset2 Is Nothing Then dset2.Close()
        dset2 = Nothing
        Exit Function

TrataErro: 
        Select Case oErr.CR_TrataErros(Err.Number, ErrorToString, False, "Pesquisa Ficha Financeira")
            Case 5
                Resume Next
            Case 4
                Resume
        End Select

        fPsqFF = -1
        Resume Resume_Next
    End Function
	''' <summary>
	''' Same as fPsqFF, but reads RATEIO_LOTAC for ZENTATRA.CodEmpresa. sCodTime is not reset here
	''' and keeps its earlier value.
	''' </summary>
	Private Function fPsqRt(ByVal pCodPessoa As Integer) As Short
		On Error GoTo TrataErro
		
		Dim dset2 As ADODB.Recordset
		
		sTipoSalario = ""
		sCodRecebimento = ""
		sTipoPessoa = ""
		sCodMaoObra = ""
		
		sql = "SELECT rtlTipoSalario, rtlCodRecebimento, rtlCodMaoObra, rtlTipoPessoa"
		sql = sql & " FROM RATEIO_LOTAC"
		sql = sql & " WHERE rtlCodPessoa = " & pCodPessoa
		sql = sql & " AND rtlDataCompet = " & llCompetencia
		sql = sql & " AND rtlCodEmpresa='" & Replace(ZENTATRA.CodEmpresa, "'", "''") & "'"
		' Only the row with the newest payment date is used.
		sql = sql & " ORDER BY rtlDataPagto Desc"

		dset2 = ZENTATRA.BDConexao.Execute(sql)
		If Not dset2.EOF Then 
			sTipoSalario = dset2.Fields("rtlTipoSalario").Value
			sCodRecebimento = dset2.Fields("rtlCodRecebimento").Value
			sTipoPessoa = dset2.Fields("rtlTipoPessoa").Value
			sCodMaoObra = dset2.Fields("rtlCodMaoObra").Value
		End If
		
		fPsqRt = 0
		
Resume_Next: 
        If Not dset2 Is Nothing Then dset2.Close()
        dset2 = Nothing
        Exit Function

TrataErro: 
        Select Case oErr.CR_TrataErros(Err.Number, ErrorToString, False, "Inclusão de Ocorrência")
            Case 5
                Resume Next
            Case 4
                Resume
        End Select

        fPsqRt = -1
        Resume Resume_Next
    End Function
	''' <summary>
	''' Returns 1 when the person has a lotação entry in sCodEmpresaProc and branch iFilialPsq
	''' between dtInicio and dtFim, and the contract started on or before dtInicio. It then records
	''' the lotação in force before the period and its cost center.
	''' </summary>
	Private Function fVerifTransf() As Short
		
		On Error GoTo TrataErro
		
		Dim dset2 As ADODB.Recordset
		
		sCodLotacGer = ""
		sCodCCustoGer = ""
		iNroFilialGer = 0
		
		sql = "SELECT PESSOA_FUNC.pfuDtInicioContrato, HIST_LOTACAO.*"
        sql = sql & " FROM PESSOA_FUNC, HIST_LOTACAO"
		sql = sql & " WHERE pfuCodPessoa=" & lCodPessoaPsq
		sql = sql & " AND pfuCodPessoa = hltCodPessoa"
		sql = sql & " AND hltCodEmpresa ='" & Replace(sCodEmpresaProc, "'", "''") & "'"
		sql = sql & " AND hltNroFilial = " & iFilialPsq
		sql = sql & " AND hltDataEntrada <= " & oLib.CR_FormatData(CStr(dtFim), ZENTATRA.BDClasse)
		sql = sql & " AND hltDataEntrada >= " & oLib.CR_FormatData(CStr(dtInicio), ZENTATRA.BDClasse)

		dset2 = ZENTATRA.BDConexao.Execute(sql)
		If dset2.EOF Then 
			fVerifTransf = 0
		Else
			' Both dates are formatted yyyy/mm/dd so that comparing the strings follows
			' chronological order. A contract starting after dtInicio means the entry in the
			' period is the admission, not a transfer.
			If Format6(dset2.Fields("pfuDtInicioContrato").Value, "yyyy/mm/dd") > Format6(dtInicio, "yyyy/mm/dd") Then
				fVerifTransf = 0
			Else
				sql = "SELECT * FROM HIST_LOTACAO"
				sql = sql & " WHERE hltCodPessoa=" & lCodPessoaPsq
				sql = sql & " AND hltCodEmpresa ='" & Replace(sCodEmpresaProc, "'", "''") & "'"
				' The previous lotação is the latest entry strictly before dtInicio, from any
				' branch of the company.
				sql = sql & " AND hltDataEntrada < " & oLib.CR_FormatData(CStr(dtInicio), ZENTATRA.BDClasse)
				sql = sql & " ORDER BY hltDataEntrada DESC"
				dset2.Close()
				dset2 = Nothing

				dset2 = ZENTATRA.BDConexao.Execute(sql)
				If dset2.EOF Then 
					fVerifTransf = 0
				Else
					sCodLotacGer = dset2.Fields("hltCodLotacao").Value
					iNroFilialGer = dset2.Fields("hltNroFilial").Value
					dset2.Close()
					dset2 = Nothing
					
					sql = "SELECT * FROM MAPA_CUSTO"
					sql = sql & " WHERE mapCodEmpresa = '" & Replace(P_EmpLotac, "'", "''") & "'"
					sql = sql & " AND mapCodLotacao = '" & Replace(sCodLotacGer, "'", "''") & "'"

					dset2 = ZENTATRA.BDConexao.Execute(sql)
					' A missing mapping leaves sCodCCustoGer empty, but the function still returns
					' 1.
					If Not dset2.EOF Then 
						sCodCCustoGer = dset2.Fields("mapCodCentroCusto").Value
					End If
					
					fVerifTransf = 1
					
				End If
			End If
		End If
		
Resume_Next: 
		' The recordset may already be Nothing here if it was released inside the nested branch,
		' so the check avoids closing a released object.
		If Not dset2 Is Nothing Then dset2.Close()
		dset2 = Nothing
		Exit Function
		
TrataErro: 
        Select Case oErr.CR_TrataErros(Err.Number, ErrorToString, False, "Verif. Transf. Lotação")
            Case 5
                Resume Next
            Case 4
                Resume
        End Select

        fVerifTransf = -1
        Resume Resume_Next
    End Function
End Class
