Imports CR77Lib
Imports CR77LibLogin

Partial Class f77ApropriaProjetoLotac
	Inherits VBLibrary.VB6Form

	' ------------------------------------------------------------------
	'  Finalidade : Rotina de gravação do Rateio da Ocorrência
	' ------------------------------------------------------------------
	Private Function fGravaRateio(ByRef pCodLotacao As String, ByRef pCodRubrica As Integer, ByRef pValorReferencia As Double, ByRef pValorMonetario As Double) As Short
		' Any runtime error jumps to Erro, where the answer from the shared error handler decides
		' whether the write is retried, the failing statement is skipped, or the function returns
		' -1.
		On Error GoTo Erro
		Dim DsetVerif As ADODB.Recordset
		Dim Existe As Boolean
		Dim fValorReferencia As Double
		Dim fValorMonetario As Double
		Dim iRet As Short
		Dim sCodMaoObra As String
		Dim sMdoLotacaoPad As String

		' The lookup key is company, branch, lotação, person, competence, both payroll types,
		' validity start, payroll characteristic and rubric. The UPDATE below rebuilds the same
		' key, so it changes exactly the row this query found.
		Sql = "SELECT *"
		Sql = Sql & " FROM RATEIO_LOTAC"
		Sql = Sql & " WHERE rtlCodEmpresa = '" & sCodEmpresaProc & "'"
		Sql = Sql & " AND rtlNroFilial = " & dsethd.Fields("fihNroFilial").Value
		' The fallback is used only when the trimmed pCodLotacao equals the fixed X string. It is
		' the header's fihCodLotacao when iMetodoRateio is 1, and fihCodGRPS for any other method.
		If iMetodoRateio = 1 Then
			Sql = Sql & " AND rtlCodLotacao = '" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dsethd.Fields("fihCodLotacao").Value) & "'"
		Else
			Sql = Sql & " AND rtlCodLotacao = '" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dsethd.Fields("fihCodGRPS").Value) & "'"
		End If
		Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
		Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
		Sql = Sql & " AND rtlTipoFolha = '" & dset.Fields("finTipoFolha").Value & "'"
		Sql = Sql & " AND rtlTipoFolhaSecund = '" & dset.Fields("finTipoFolhaSecund").Value & "'"
		Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
		Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").Value
		Sql = Sql & " AND rtlCodigoRubrica = " & pCodRubrica
		' ------------------------------------------------------------------
		DsetVerif = HSIS.BDConexao.Execute(Sql, , 0)
		' With no matching row, Existe is False and both stored amounts are zero, so the passed
		' values are inserted as they are.
		If DsetVerif.EOF Then
			Existe = False
			fValorReferencia = 0
			fValorMonetario = 0
		Else
			Existe = True
			' The stored amounts are kept so that the UPDATE can add the new values to them
			' instead of replacing them.
			fValorReferencia = oLib.CR_fFormataValor(DsetVerif.Fields("rtlValorReferencia").Value)
			fValorMonetario = oLib.CR_fFormataValor(DsetVerif.Fields("rtlValorMonetario").Value)
		End If
		' The lookup recordset is closed and released before the write runs on the same
		' connection.
		If Not DsetVerif Is Nothing Then DsetVerif.Close()
		DsetVerif = Nothing
		' ------------------------------------------------------------------
Grava:
		' Resume Grava in the error handler comes back here. A retried write reuses Existe and the
		' amounts already read, without running the lookup again.
		If Not Existe Then
			Sql = "INSERT INTO RATEIO_LOTAC "
			Sql = Sql & "(rtlCodEmpresa,rtlNroFilial,rtlCodLotacao,rtlCodPessoa,"
			Sql = Sql & "rtlTipoFolha,rtlTipoFolhaSecund,rtlDataCompet,"
			Sql = Sql & "rtlDtInicVigencia,rtlDtFimVigencia,rtlCaracFolha,"
			Sql = Sql & "rtlCodigoRubrica,rtlValorReferencia,"
			Sql = Sql & "rtlValorMonetario,rtlDataPagto,rtlTipoPessoa,rtlTipoSalario,"
			Sql = Sql & "rtlCodRecebimento,rtlCodMaoObra)"
			Sql = Sql & " VALUES ("
			' These values must stay in the same order as the column list above: lotação, person,
			' folha types, competence, two validity dates, characteristic, rubric, two amounts,
			' then the header fields.
			Sql = Sql & "'" & sCodEmpresaProc & "',"
			Sql = Sql & dsethd.Fields("fihNroFilial").Value & ","
			If iMetodoRateio = 1 Then
				Sql = Sql & "'" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dsethd.Fields("fihCodLotacao").Value) & "',"
			Else
				Sql = Sql & "'" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dsethd.Fields("fihCodGRPS").Value) & "',"
			End If
			Sql = Sql & dset.Fields("finCodPessoa").Value & ","
			Sql = Sql & "'" & dset.Fields("finTipoFolha").Value & "',"
			Sql = Sql & "'" & dset.Fields("finTipoFolhaSecund").Value & "',"
			Sql = Sql & dset.Fields("finDataCompet").Value & ","
			' The dates go through CR_FormatDataEdit for the database class in HSIS.BDClasse,
			' while the lookup key formats the validity start with CR_FormatData.
			Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse, "") & ","
			Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtFimVigencia").Value, HSIS.BDClasse, "") & ","
			Sql = Sql & dset.Fields("finCaracFolha").Value & ","
			Sql = Sql & pCodRubrica & ","
			Sql = Sql & oLib.CR_DesformatVlr(pValorReferencia) & ","
			Sql = Sql & oLib.CR_DesformatVlr(pValorMonetario) & ","
			Sql = Sql & oLib.CR_FormatDataEdit(dsethd.Fields("fihDataPagto").Value, HSIS.BDClasse, "") & ","
			Sql = Sql & "'" & dsethd.Fields("fihTipoPessoa").Value & "',"
			Sql = Sql & "'" & dsethd.Fields("fihTipoSalario").Value & "',"
			Sql = Sql & "'" & dsethd.Fields("fihCodRecebimento").Value & "',"

			' The labour code is looked up for the given lotação only when the custom ID is
			' CST0170, the method is 1 and a real lotação was passed. A blank result, and every
			' other case, falls back to the header's fihCodMaoObra.
			If HSIS.CustomID = "CST0170" And iMetodoRateio = 1 And Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX" Then
				iRet = oModObj.CR_fGetMDOPessoa(P_EmpLotac, pCodLotacao, sCodMaoObra, sMdoLotacaoPad)
				If Trim(sCodMaoObra) <> "" Then
					Sql = Sql & "'" & sCodMaoObra & "')"
				Else
					Sql = Sql & "'" & dsethd.Fields("fihCodMaoObra").Value & "')"
				End If
			Else
				Sql = Sql & "'" & dsethd.Fields("fihCodMaoObra").Value & "')"
			End If

		Else
			Sql = "UPDATE RATEIO_LOTAC SET "
			' Amounts accumulate. For example, a stored 100.50 plus a passed 20.25 writes 120.75,
			' so repeated calls for the same key add up in one row.
			Sql = Sql & "rtlValorReferencia=" & oLib.CR_DesformatVlr(fValorReferencia + pValorReferencia) & ","
			Sql = Sql & "rtlValorMonetario=" & oLib.CR_DesformatVlr(fValorMonetario + pValorMonetario)
			' ----- Condição de pesquisa do registro a ser atualizado
			Sql = Sql & " WHERE rtlCodEmpresa = '" & sCodEmpresaProc & "'"
			Sql = Sql & " AND rtlNroFilial = " & dsethd.Fields("fihNroFilial").Value
			If iMetodoRateio = 1 Then
				Sql = Sql & " AND rtlCodLotacao = '" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dsethd.Fields("fihCodLotacao").Value) & "'"
			Else
				Sql = Sql & " AND rtlCodLotacao = '" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dsethd.Fields("fihCodGRPS").Value) & "'"
			End If
			Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
			Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
			Sql = Sql & " AND rtlTipoFolha = '" & dset.Fields("finTipoFolha").Value & "'"
			Sql = Sql & " AND rtlTipoFolhaSecund = '" & dset.Fields("finTipoFolhaSecund").Value & "'"
			Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
			Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").Value
			Sql = Sql & " AND rtlCodigoRubrica = " & pCodRubrica
		End If
		' ------------------------------------------------------------------
		HSIS.BDConexao.Execute(Sql)
		' ------------------------------------------------------------------
		fGravaRateio = 0

' Both paths leave through Fim: success has already set the result to 0, and the error path sets
' it to -1 before resuming here.
Fim:
		Exit Function

Erro:
		' Return code 4 retries the write from Grava, and code 5 resumes after the statement that
		' failed. Any other code makes the function return -1.
		iRet = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Inclusão de Ocorrência Rateio Lotação")
		Select Case iRet
			Case 4
				Resume Grava
			Case 5
				Resume Next
		End Select
		fGravaRateio = -1
		Resume Fim
	End Function

End Class
