' Splits one person's date range into stretches by the lotação recorded in HIST_LOTACAO, then
' works out how many days, and what share of the days, each lotação held. Each of the three
' variants fills its own set of form-level arrays (H13, HFN, HFV). A variant resets its arrays,
' reads the history up to the end date in ascending entry order, walks the rows carrying the
' previous entry date and code forward, and credits each stretch to a slot before turning the day
' tallies into shares. When there is no history, or for days before the first entry, the lotação
' comes from the current row of dset, so dset must be positioned before any call. Callers read the
' arrays afterwards and check the Boolean result.
Partial Friend Class f77RateioLotacao
	Inherits VBLibrary.VB6Form
	
	
	''' <summary>
	''' Returns True after filling vtCodLotGpsH13, vtDiasH13 and vtPercH13 from index 1 upward; slot
	''' 0 stays unused. It returns False when any step raises an error, and the arrays may then be
	''' partly filled. Example: for the range 1st to 30th, with lotação A entered before the 1st and
	''' B entered on the 11th, A gets 10 days and B gets 20, giving shares of 0.333333 and 0.666667.
	''' </summary>
	Private Function fBuscaCodLotH13(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		
		' Start of the stretch being counted. The loop sets it on every row, so it always has a
		' value by the time the final stretch is measured.
		Dim vDataAnterior As Date
		
		Dim vSql As String
		Dim vRst As ADODB.Recordset
		' 0 means no row has fallen on or before pDataI yet. 1 means the latest row so far is on
		' or before pDataI. 2 means at least one row after pDataI has been processed.
		Dim vContLot As Short
		Dim vIndice As Short
		Dim vDias As Short
		Dim vCodLotAnterior As String
		Dim vVetor As Boolean
		
		On Error GoTo Trata_Erro
		
		' Clears the results of any earlier call so they cannot mix with this one.
		ReDim vtCodLotGpsH13(0)
		ReDim vtDiasH13(0)
		ReDim vtPercH13(0)
		
		fBuscaCodLotH13 = False
		vCodLotAnterior = ""
		vSql = "SELECT * FROM HIST_LOTACAO "
		vSql = vSql & " WHERE hltCodPessoa = " & Val(pCodPessoa)
		' Entries after pDataF cannot affect the range, so they are left out. Entries before
		' pDataI are kept because the latest of them gives the lotação in force on pDataI.
		vSql = vSql & " AND hltDataEntrada <= " & CR77Lib.oLib.CR_FormatData(CStr(pDataF), CR77LibLogin.HSIS.BDClasse)
		vSql = vSql & " AND hltCodEmpresa = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
		vSql = vSql & " ORDER BY hltDataEntrada ASC"
		
		vRst = CR77LibLogin.HSIS.BDConexao.Execute(vSql, , 0)
		
		' With no history rows, the whole range, both ends included, goes to dset's lotação; for
		' 1st to 30th that is 30 days. The share slot here is set to 100.
		If vRst.EOF Then
			ReDim Preserve vtCodLotGpsH13(1)
			vtCodLotGpsH13(1) = dset.Fields("fihCodLotacao").Value
			
			ReDim Preserve vtDiasH13(1)
			vtDiasH13(1) = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
			
			ReDim Preserve vtPercH13(1)
			vtPercH13(1) = 100
			fBuscaCodLotH13 = True
		Else
			vContLot = 0
			Do While Not vRst.EOF
				' A row entered on or before pDataI only moves the start marker. Each later row of
				' that kind overwrites the code, so the last one before the range wins, and no
				' days are credited yet.
				If VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <= 0 Then
					vDataAnterior = pDataI
					vCodLotAnterior = vRst.Fields("hltCodLotacao").Value
					vContLot = 1
				Else
					' If this is the first row after pDataI and no earlier row exists, the days
					' from pDataI up to, but not including, this entry date go to dset's lotação.
					' Otherwise the stretch since the previous boundary goes to the carried code;
					' branches 1 and 2 compute the same value.
					If vContLot = 0 Then
						vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
						vCodLotAnterior = dset.Fields("fihCodLotacao").Value
					ElseIf vContLot = 1 Then 
						vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", vDataAnterior, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
					Else
						vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", vDataAnterior, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
					End If
					
					vVetor = False
					' The linear search merges repeated codes, so a lotação that is left and later
					' re-entered adds its days to one slot.
					For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1)
						If vtCodLotGpsH13(vIndice) = vCodLotAnterior Then
							vtDiasH13(vIndice) = vtDiasH13(vIndice) + vDias
							vVetor = True
						End If
					Next 
					' When no slot matched, the For loop has left vIndice at UBound + 1. Each
					' ReDim Preserve therefore appends exactly one slot at that index, which keeps
					' all three arrays the same length.
					If Not vVetor Then
						ReDim Preserve vtCodLotGpsH13(vIndice)
						vtCodLotGpsH13(vIndice) = vCodLotAnterior
						ReDim Preserve vtDiasH13(vIndice)
						vtDiasH13(vIndice) = vDias
						ReDim Preserve vtPercH13(vIndice)
						vtPercH13(vIndice) = 0
					End If
					' The current row becomes the boundary and the code carried into the next
					' stretch.
					vDataAnterior = vRst.Fields("hltDataEntrada").Value
					vCodLotAnterior = vRst.Fields("hltCodLotacao").Value
					vContLot = 2
				End If
				vRst.MoveNext()
			Loop 
			' The last stretch runs to pDataF inclusive, hence the + 1. Stretches between rows
			' exclude their end date, so each day of the range is counted once. If every row was
			' on or before pDataI, this stretch is the whole range.
			vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", vDataAnterior, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
			vVetor = False
			For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1)
				If vtCodLotGpsH13(vIndice) = vCodLotAnterior Then
					vtDiasH13(vIndice) = vtDiasH13(vIndice) + vDias
					vVetor = True
				End If
			Next 
			If Not vVetor Then
				ReDim Preserve vtCodLotGpsH13(vIndice)
				vtCodLotGpsH13(vIndice) = vCodLotAnterior
				ReDim Preserve vtDiasH13(vIndice)
				vtDiasH13(vIndice) = vDias
				ReDim Preserve vtPercH13(vIndice)
				vtPercH13(vIndice) = 0
			End If
			
			' The total and the day counts are Short, so a sum above 32767 overflows and goes to
			' Trata_Erro like any other error.
			Dim vTotalDias As Short
			vTotalDias = 0
			For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1)
				vTotalDias = vTotalDias + vtDiasH13(vIndice)
			Next 
			
			For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsH13, 1)
				' Each share is days divided by the total, formatted to six decimals; for example,
				' 10 of 30 days becomes 0.333333.
				vtPercH13(vIndice) = VBLibrary.VB6Methods.Format6(vtDiasH13(vIndice) / vTotalDias, "0.000000", FirstDayOfWeek.System, FirstWeekOfYear.System)
			Next 
			fBuscaCodLotH13 = True
		End If
		
Trata_Fim: 
		' The Is Nothing check covers errors raised before Execute assigned vRst.
		If Not vRst Is Nothing Then vRst.Close()
		vRst = Nothing
		Exit Function
		
Trata_Erro: 
		' Reports the error through the shared handler with a context caption, returns False, and
		' resumes at Trata_Fim so the recordset is still closed.
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código Lotação - Histórico 13 Salário")
		fBuscaCodLotH13 = False
		Resume Trata_Fim
		
	End Function
	
	
	'*******************************************************************
	'* Descrição - Busca código de lotação nas férias normais.         *
	'*******************************************************************
	Private Function fBuscaCodLotHFN(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		
		' Uses the same query and walk as fBuscaCodLotH13 but writes to the HFN arrays. Calling
		' one variant leaves the other variants' arrays untouched.
		Dim vDataAnterior As Date
		
		Dim vSql As String
		Dim vRst As ADODB.Recordset
		Dim vContLot As Short
		Dim vIndice As Short
		Dim vDias As Short
		Dim vCodLotAnterior As String
		Dim vVetor As Boolean
		
		On Error GoTo Trata_Erro
		
		' Clears only the HFN results from an earlier call.
		ReDim vtCodLotGpsHFN(0)
		ReDim vtDiasHFN(0)
		ReDim vtPercHFN(0)
		
		fBuscaCodLotHFN = False
		vCodLotAnterior = ""
		vSql = "SELECT * FROM HIST_LOTACAO "
		vSql = vSql & " WHERE hltCodPessoa = " & Val(pCodPessoa)
		vSql = vSql & " AND hltDataEntrada <= " & CR77Lib.oLib.CR_FormatData(CStr(pDataF), CR77LibLogin.HSIS.BDClasse)
		vSql = vSql & " AND hltCodEmpresa = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
		vSql = vSql & " ORDER BY hltDataEntrada ASC"
		
		vRst = CR77LibLogin.HSIS.BDConexao.Execute(vSql, , 0)
		
		If vRst.EOF Then
			ReDim Preserve vtCodLotGpsHFN(1)
			vtCodLotGpsHFN(1) = dset.Fields("fihCodLotacao").Value
			
			ReDim Preserve vtDiasHFN(1)
			vtDiasHFN(1) = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
			
			ReDim Preserve vtPercHFN(1)
			vtPercHFN(1) = 100
			
			fBuscaCodLotHFN = True
		Else
			vContLot = 0
			Do While Not vRst.EOF
				' As in the H13 variant, rows on or before pDataI only set the starting code; the
				' last one wins.
				If VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <= 0 Then
					vDataAnterior = pDataI
					vCodLotAnterior = vRst.Fields("hltCodLotacao").Value
					vContLot = 1
				Else
					If vContLot = 0 Then
						vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
						' Days before the first entry after pDataI go to dset's lotação.
						vCodLotAnterior = dset.Fields("fihCodLotacao").Value
					ElseIf vContLot = 1 Then 
						vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", vDataAnterior, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
					Else
						vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", vDataAnterior, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
					End If
					
					vVetor = False
					For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1)
						If vtCodLotGpsHFN(vIndice) = vCodLotAnterior Then
							vtDiasHFN(vIndice) = vtDiasHFN(vIndice) + vDias
							vVetor = True
						End If
					Next 
					' vIndice is UBound + 1 here, so one slot is appended to each array.
					If Not vVetor Then
						ReDim Preserve vtCodLotGpsHFN(vIndice)
						vtCodLotGpsHFN(vIndice) = vCodLotAnterior
						ReDim Preserve vtDiasHFN(vIndice)
						vtDiasHFN(vIndice) = vDias
						ReDim Preserve vtPercHFN(vIndice)
						vtPercHFN(vIndice) = 0
					End If
					vDataAnterior = vRst.Fields("hltDataEntrada").Value
					vCodLotAnterior = vRst.Fields("hltCodLotacao").Value
					vContLot = 2
				End If
				vRst.MoveNext()
			Loop 
			' The final stretch includes pDataF, so its day count gets + 1.
			vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", vDataAnterior, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
			vVetor = False
			For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1)
				If vtCodLotGpsHFN(vIndice) = vCodLotAnterior Then
					vtDiasHFN(vIndice) = vtDiasHFN(vIndice) + vDias
					vVetor = True
				End If
			Next 
			If Not vVetor Then
				ReDim Preserve vtCodLotGpsHFN(vIndice)
				vtCodLotGpsHFN(vIndice) = vCodLotAnterior
				ReDim Preserve vtDiasHFN(vIndice)
				vtDiasHFN(vIndice) = vDias
				ReDim Preserve vtPercHFN(vIndice)
				vtPercHFN(vIndice) = 0
			End If
			
			Dim vTotalDias As Short
			vTotalDias = 0
			For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1)
				vTotalDias = vTotalDias + vtDiasHFN(vIndice)
			Next 
			
			For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1)
				' Stores each lotação's share as days divided by the total, to six decimals.
				vtPercHFN(vIndice) = VBLibrary.VB6Methods.Format6(vtDiasHFN(vIndice) / vTotalDias, "0.000000", FirstDayOfWeek.System, FirstWeekOfYear.System)
			Next 
			
			fBuscaCodLotHFN = True
		End If
		
Trata_Fim: 
		If Not vRst Is Nothing Then vRst.Close()
		vRst = Nothing
		Exit Function
		
Trata_Erro: 
		' On error, reports with the holiday caption, returns False and still closes the
		' recordset.
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código Lotação - Histórico Férias Normais")
		fBuscaCodLotHFN = False
		Resume Trata_Fim
		
	End Function
	
	
	'*******************************************************************
	'* Descrição - Busca código de lotação nas férias vencidas.        *
	'*******************************************************************
	Private Function fBuscaCodLotHFV(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		
		' Uses the same walk as the other two variants to fill the HFV arrays, except that the
		' query uses a strict date comparison.
		Dim vDataAnterior As Date
		
		Dim vSql As String
		Dim vRst As ADODB.Recordset
		Dim vContLot As Short
		Dim vIndice As Short
		Dim vDias As Short
		Dim vCodLotAnterior As String
		Dim vVetor As Boolean
		
		On Error GoTo Trata_Erro
		
		ReDim vtCodLotGpsHFV(0)
		ReDim vtDiasHFV(0)
		ReDim vtPercHFV(0)
		
		fBuscaCodLotHFV = False
		vCodLotAnterior = ""
		vSql = "SELECT * FROM HIST_LOTACAO "
		vSql = vSql & " WHERE hltCodPessoa = " & Val(pCodPessoa)
		' The strict < drops an entry dated exactly pDataF. A lotação that starts on the last day
		' therefore gets no day, and that day stays with the previous code; with <= it would
		' receive 1 day.
		vSql = vSql & " AND hltDataEntrada < " & CR77Lib.oLib.CR_FormatData(CStr(pDataF), CR77LibLogin.HSIS.BDClasse)
		vSql = vSql & " AND hltCodEmpresa = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
		vSql = vSql & " ORDER BY hltDataEntrada ASC"
		
		vRst = CR77LibLogin.HSIS.BDConexao.Execute(vSql, , 0)
		
		' With no earlier entry, all pDataF − pDataI + 1 days go to dset's lotação, with the share
		' set to 100.
		If vRst.EOF Then
			ReDim Preserve vtCodLotGpsHFV(1)
			vtCodLotGpsHFV(1) = dset.Fields("fihCodLotacao").Value
			
			ReDim Preserve vtDiasHFV(1)
			vtDiasHFV(1) = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
			
			ReDim Preserve vtPercHFV(1)
			vtPercHFV(1) = 100
			fBuscaCodLotHFV = True
		Else
			vContLot = 0
			Do While Not vRst.EOF
				If VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <= 0 Then
					vDataAnterior = pDataI
					vCodLotAnterior = vRst.Fields("hltCodLotacao").Value
					vContLot = 1
				Else
					If vContLot = 0 Then
						vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
						' The stretch from pDataI up to the first later entry is credited to
						' dset's lotação.
						vCodLotAnterior = dset.Fields("fihCodLotacao").Value
					ElseIf vContLot = 1 Then 
						vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", vDataAnterior, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
					Else
						vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", vDataAnterior, vRst.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
					End If
					
					vVetor = False
					For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1)
						If vtCodLotGpsHFV(vIndice) = vCodLotAnterior Then
							vtDiasHFV(vIndice) = vtDiasHFV(vIndice) + vDias
							vVetor = True
						End If
					Next 
					If Not vVetor Then
						' One slot is appended at UBound + 1 when the code is new.
						ReDim Preserve vtCodLotGpsHFV(vIndice)
						vtCodLotGpsHFV(vIndice) = vCodLotAnterior
						ReDim Preserve vtDiasHFV(vIndice)
						vtDiasHFV(vIndice) = vDias
						ReDim Preserve vtPercHFV(vIndice)
						vtPercHFV(vIndice) = 0
					End If
					vDataAnterior = vRst.Fields("hltDataEntrada").Value
					vCodLotAnterior = vRst.Fields("hltCodLotacao").Value
					vContLot = 2
				End If
				vRst.MoveNext()
			Loop 
			' The closing stretch runs from the last boundary to pDataF inclusive.
			vDias = VBLibrary.VB6VariantMethods.DateDiff6("d", vDataAnterior, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
			vVetor = False
			For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1)
				If vtCodLotGpsHFV(vIndice) = vCodLotAnterior Then
					vtDiasHFV(vIndice) = vtDiasHFV(vIndice) + vDias
					vVetor = True
				End If
			Next 
			If Not vVetor Then
				ReDim Preserve vtCodLotGpsHFV(vIndice)
				vtCodLotGpsHFV(vIndice) = vCodLotAnterior
				ReDim Preserve vtDiasHFV(vIndice)
				vtDiasHFV(vIndice) = vDias
				ReDim Preserve vtPercHFV(vIndice)
				vtPercHFV(vIndice) = 0
			End If
			
			Dim vTotalDias As Short
			vTotalDias = 0
			For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1)
				vTotalDias = vTotalDias + vtDiasHFV(vIndice)
			Next 
			
			For vIndice = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1)
				' Each share is the day count over the total, to six decimals.
				vtPercHFV(vIndice) = VBLibrary.VB6Methods.Format6(vtDiasHFV(vIndice) / vTotalDias, "0.000000", FirstDayOfWeek.System, FirstWeekOfYear.System)
			Next 
			
			fBuscaCodLotHFV = True
		End If
		
Trata_Fim: 
		' Closes the recordset on both the normal path and the error path.
		If Not vRst Is Nothing Then vRst.Close()
		vRst = Nothing
		Exit Function
		
Trata_Erro: 
		' Reports the error, returns False and resumes at Trata_Fim for cleanup.
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código Lotação - Histórico Férias Vencidas")
		fBuscaCodLotHFV = False
		Resume Trata_Fim
		Resume
		
	End Function
End Class
