' Accumulates apportioned reference and monetary amounts in RATEIO_LOTAC, one row per company,
' branch, allocation code, person, competence, payroll types, validity start, payroll character
' and rubric. fGravaRateio takes every key except the allocation code and rubric from the current
' dset record. It first selects the matching row. If there is none, it inserts one with the given
' amounts; otherwise it adds the new amounts to the stored ones. fTextoSql doubles single quotes
' in text spliced into these SQL strings.
Imports RALDALIX.CR77Lib.Rotinas
Imports VB = Microsoft.VisualBasic
Imports RALDALIX.CR77Tela
Imports RALDALIX.CR77Radio.CR77Radio
Imports RALDALIX.CR77Menu.CR77Menu
Imports RALDALIX.CR77LibLogin

Partial Friend Class f77RateioLotacao
	Inherits VBLibrary.VB6Form

  ''' <summary>
  ''' Returns 0 once the insert or update has run, and -1 when the error handler gives up. dset must
  ''' already be positioned on the source record, because most filters and inserted columns are read
  ''' from it at call time.
  ''' </summary>
  Private Function fGravaRateio(ByVal pCodLotacao As String, ByVal pCodRubrica As Integer, ByVal pValorReferencia As Double, ByVal pValorMonetario As Double) As Short
    Dim iRet As Short
    Dim rdRateio As ADODB.Recordset
    Dim Ok As Boolean
    Dim ValorRef As Double
    Dim ValorMon As Double
    Dim sCodPessoaMaoObra As String = ""
    Dim sId As String = ""

	  ' A failure in the lookup, in building the statement or in the write jumps to L2.
	  On Error GoTo L2

    Sql = "SELECT *"
    Sql = Sql & " FROM RATEIO_LOTAC"
    Sql = Sql & " WHERE rtlCodEmpresa = '" & fTextoSql(HSIS.CodEmpresa) & "'"
		Sql = Sql & " AND rtlNroFilial = " & dset.Fields("fihNroFilial").Value
    ' The same allocation-code choice is repeated in the select, the insert and the update, so all
    ' three address one row. An explicit code is used unless, once trimmed, it equals the literal
    ' run of X's. In that case the code falls back to fihCodLotacao when iMetodoRateio is 1, or to
    ' fihCodGRPS otherwise.
    If iMetodoRateio = 1 Then
		  Sql = Sql & " AND rtlCodLotacao = '" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", Replace(pCodLotacao, "'", "''"), fTextoSql(dset.Fields("fihCodLotacao").Value)) & "'"
    Else
      Sql = Sql & " AND rtlCodLotacao = '" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", Replace(pCodLotacao, "'", "''"), fTextoSql(dset.Fields("fihCodGRPS").Value)) & "'"
    End If
		Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
		Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
		Sql = Sql & " AND rtlTipoFolha = '" & fTextoSql(dset.Fields("finTipoFolha").Value) & "'"
		Sql = Sql & " AND rtlTipoFolhaSecund = '" & fTextoSql(dset.Fields("finTipoFolhaSecund").Value) & "'"
		Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
		Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").Value
		Sql = Sql & " AND rtlCodigoRubrica = " & pCodRubrica

    rdRateio = HSIS.BDConexao.Execute(Sql, , 0)
    ' No matching row sends the code to the insert branch, with the prior amounts left at zero.
    If rdRateio.EOF Then
      Ok = False
      ValorRef = 0
      ValorMon = 0
    Else
      Ok = True
      ' The stored amounts go through CR_fFormataValor so they can be summed with the new ones in
      ' the update.
      ValorRef = oLib.CR_fFormataValor(rdRateio.Fields("rtlValorReferencia").Value)
      ValorMon = oLib.CR_fFormataValor(rdRateio.Fields("rtlValorMonetario").Value)
    End If
    If Not rdRateio Is Nothing Then rdRateio.Close()
    rdRateio = Nothing

' The error handler can resume here. That rebuilds and reruns the write without repeating the
' lookup, so Ok and the prior amounts keep the values from the first pass.
L0:
    If Not Ok Then
      Sql = "INSERT INTO RATEIO_LOTAC "
      Sql = Sql & "(rtlCodEmpresa,rtlNroFilial,rtlCodLotacao,rtlCodPessoa,"
      Sql = Sql & "rtlTipoFolha,rtlTipoFolhaSecund,rtlDataCompet,"
      Sql = Sql & "rtlDtInicVigencia,rtlDtFimVigencia,rtlCaracFolha,"
      Sql = Sql & "rtlCodigoRubrica,rtlValorReferencia,"
      Sql = Sql & "rtlValorMonetario,rtlDataPagto,rtlTipoPessoa,rtlTipoSalario,"
      Sql = Sql & "rtlCodRecebimento,rtlCodMaoObra)"
      Sql = Sql & " VALUES ("
      Sql = Sql & "'" & fTextoSql(HSIS.CodEmpresa) & "',"
			Sql = Sql & dset.Fields("fihNroFilial").Value & ","
      If iMetodoRateio = 1 Then
        Sql = Sql & "'" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", Replace(pCodLotacao, "'", "''"), fTextoSql(dset.Fields("fihCodLotacao").Value)) & "',"
      Else
        Sql = Sql & "'" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", Replace(pCodLotacao, "'", "''"), fTextoSql(dset.Fields("fihCodGRPS").Value)) & "',"
      End If
      Sql = Sql & dset.Fields("finCodPessoa").Value & ","
      Sql = Sql & "'" & fTextoSql(dset.Fields("finTipoFolha").Value) & "',"
      Sql = Sql & "'" & fTextoSql(dset.Fields("finTipoFolhaSecund").Value) & "',"
      Sql = Sql & dset.Fields("finDataCompet").Value & ","
			Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse, "") & ","
			Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtFimVigencia").Value, HSIS.BDClasse, "") & ","
			Sql = Sql & dset.Fields("finCaracFolha").Value & ","
      Sql = Sql & pCodRubrica & ","
      ' Amounts are converted with CStr and then CR_DesformatVlr before being written into the SQL
      ' text.
      Sql = Sql & oLib.CR_DesformatVlr(CStr(pValorReferencia)) & ","
      Sql = Sql & oLib.CR_DesformatVlr(CStr(pValorMonetario)) & ","
      Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("fihDataPagto").Value, HSIS.BDClasse, "") & ","
      Sql = Sql & "'" & fTextoSql(dset.Fields("fihTipoPessoa").Value) & "',"
      Sql = Sql & "'" & fTextoSql(dset.Fields("fihTipoSalario").Value) & "',"
      Sql = Sql & "'" & fTextoSql(dset.Fields("fihCodRecebimento").Value) & "',"
      ' For custom id CST0170 with method 1 and an explicit allocation code, the labour code comes
      ' from CR_fGetMDOPessoa for that code. If that call returns a blank code, the row gets
      ' fihCodMaoObra from dset, as in every other case.
      If HSIS.CustomID = "CST0170" And iMetodoRateio = 1 _
			   And Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX" Then
        iRet = oModObj.CR_fGetMDOPessoa(P_EmpLotac, pCodLotacao, sCodPessoaMaoObra, sId)
        If Trim(sCodPessoaMaoObra) <> "" Then
          Sql = Sql & "'" & Replace(sCodPessoaMaoObra, "'", "''") & "')"
        Else
          Sql = Sql & "'" & fTextoSql(dset.Fields("fihCodMaoObra").Value) & "')"
        End If
      Else
				Sql = Sql & "'" & fTextoSql(dset.Fields("fihCodMaoObra").Value) & "')"
      End If
    Else
      ' The update adds to the stored totals. For example, a stored reference of 10 plus a new 5
      ' becomes 15. Its WHERE clause repeats the lookup filters.
      Sql = "UPDATE RATEIO_LOTAC SET "
      Sql = Sql & "rtlValorReferencia="
      Sql = Sql & oLib.CR_DesformatVlr(CStr(ValorRef + pValorReferencia)) & ","
      Sql = Sql & "rtlValorMonetario="
      Sql = Sql & oLib.CR_DesformatVlr(CStr(ValorMon + pValorMonetario))
      Sql = Sql & " WHERE rtlCodEmpresa = '" & fTextoSql(HSIS.CodEmpresa) & "'"
			Sql = Sql & " AND rtlNroFilial = " & dset.Fields("fihNroFilial").Value
      If iMetodoRateio = 1 Then
        Sql = Sql & " AND rtlCodLotacao = '" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", Replace(pCodLotacao, "'", "''"), fTextoSql(dset.Fields("fihCodLotacao").Value)) & "'"
      Else
        Sql = Sql & " AND rtlCodLotacao = '" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", Replace(pCodLotacao, "'", "''"), fTextoSql(dset.Fields("fihCodGRPS").Value)) & "'"
      End If
      Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
      Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
      Sql = Sql & " AND rtlTipoFolha = '" & fTextoSql(dset.Fields("finTipoFolha").Value) & "'"
      Sql = Sql & " AND rtlTipoFolhaSecund = '" & fTextoSql(dset.Fields("finTipoFolhaSecund").Value) & "'"
			Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
			Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").Value
			Sql = Sql & " AND rtlCodigoRubrica = " & pCodRubrica
    End If
    HSIS.BDConexao.Execute(Sql)

    fGravaRateio = 0

L1:
    Exit Function
L2:
    ' CR_TrataErros decides the recovery: 4 retries the write from L0, 5 continues after the
    ' failing line, and any other result returns -1.
    iRet = oErr.CR_TrataErros(VB.Err.Number, VB.ErrorToString, 0, "Inclusão de Ocorrência")
	  Select Case iRet
      Case 4
        Resume L0
      Case 5
        Resume Next
    End Select
    fGravaRateio = -1
    Resume L1
  End Function

  ''' <summary>
  ''' Concatenating with an empty string turns the value into text before its quotes are doubled, so
  ''' a'b becomes a''b.
  ''' </summary>
  Private Function fTextoSql(ByVal pValor As Object) As String
    Return Replace("" & pValor, "'", "''")
  End Function

End Class
