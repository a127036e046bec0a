' Splits a date range into the days a person spent under each code recorded in a history table,
' and fills parallel form arrays with codes, day counts and shares. Three functions share one
' algorithm. Each fetches the history rows dated up to the range end in ascending order and walks
' them, closing one segment at every change date. It then adds the tail segment up to the range
' end and divides each code's days by the total. When no history row exists, the current row of
' dset supplies the only code, and each function returns True on success or False after reporting
' an error.
Option Strict Off
Option Explicit On

Imports VBLibrary

Partial Friend Class f77RateioLotacao 
	Inherits VBLibrary.VB6Form
	
	''' <summary>
	''' Fills vtCodLotGpsHFP, vtDiasHFP and vtPercHFP from HIST_COD_GFIP for pDataI through pDataF,
	''' with both ends counted. Index 0 of each array is left unused and entries start at 1.
	''' </summary>
	Private Function fBuscaCodGPSHFP(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		
		Dim vSQL As String = ""
		Dim RecBusca As ADODB.Recordset
		Dim dIni As Date
		Dim vCod As String = ""
		Dim vTipoDias As Short
		Dim vDias As Short
		
		On Error GoTo Trata_Erro
		
		' Shrinking to one unused slot discards a previous call's results, so UBound6 counts only
		' the entries built in this run.
		ReDim vtCodLotGpsHFP(0)
		ReDim vtDiasHFP(0)
		ReDim vtPercHFP(0)
		
		fBuscaCodGPSHFP = False
		
		vSQL = "SELECT * FROM HIST_COD_GFIP "
		
		' Val forces the person code to a number, and the doubled quotes keep the company code a
		' valid SQL string literal.
		vSQL = vSQL & " WHERE hcgCodPessoa = " & Val(pCodPessoa)
		vSQL = vSQL & " AND hcgDataCodigo <= " & oLib.CR_FormatData(CStr(pDataF), HSIS.BDClasse)
		vSQL = vSQL & " AND hcgCodEmpresa = '" & Replace(HSIS.CodEmpresa, "'", "''") & "'"
		
		' Ascending order lets the loop treat each row as both the end of the previous segment and
		' the start of the next.
		vSQL = vSQL & " ORDER BY hcgDataCodigo ASC"
		
		RecBusca = HSIS.BDConexao.Execute(vSQL, , 0)
		
		' With no history the whole range goes to dset's current code, so the 1st to the 30th
		' gives 30 days with a stored share of 100.
		If RecBusca.EOF Then
			'Caso não ache histórico - procura pelo código GPS ativo
			ReDim Preserve vtCodLotGpsHFP(1)
			vtCodLotGpsHFP(1) = dset.Fields("fihCodGRPS").Value
			
			ReDim Preserve vtDiasHFP(1)
            vtDiasHFP(1) = VB6VariantMethods.DateDiff6("d", pDataI, pDataF) + 1
			
			ReDim Preserve vtPercHFP(1)
			vtPercHFP(1) = 100
			
			fBuscaCodGPSHFP = True
		Else
			vTipoDias = 0
			
			Do While Not RecBusca.EOF
				' Rows dated on or before pDataI only choose the code in force at the start.
				' Because rows ascend, the last such row wins and the first segment is measured
				' from pDataI.
				If VB6VariantMethods.DateDiff6("d", pDataI, RecBusca.Fields("hcgDataCodigo").Value) <= 0 Then
                    dIni = CDate(pDataI)
					
					' A non-numeric hcgReserva falls back to dset's current fihCodGRPS, while a
					' numeric one is normalised by Val and then stored as text.
					If Not VB6Methods.IsNumeric6(RecBusca.Fields("hcgReserva").Value) Then
						vCod = dset.Fields("fihCodGRPS").Value
					Else
						vCod = Val(RecBusca.Fields("hcgReserva").Value)
					End If
					vTipoDias = 1
				Else
					' A vTipoDias of 0 means no row covered the start, so the days before this row
					' go to dset's current code. The values 1 and 2 both measure from dIni, and
					' the row's own date is excluded because it opens the next segment.
					If vTipoDias = 0 Then
                        vDias = VB6VariantMethods.DateDiff6("d", pDataI, RecBusca.Fields("hcgDataCodigo").Value)
						vCod = dset.Fields("fihCodGRPS").Value
                    ElseIf vTipoDias = 1 Then
                        vDias = VB6VariantMethods.DateDiff6("d", dIni, RecBusca.Fields("hcgDataCodigo").Value)
                    Else
                        vDias = VB6VariantMethods.DateDiff6("d", dIni, RecBusca.Fields("hcgDataCodigo").Value)
					End If
					
					Dim foundReserva As Boolean
					foundReserva = False
					
					Dim ii As Short
					' A repeated code adds its days to its existing entry. When nothing matches,
					' the finished loop leaves ii one past the last index, which is where the new
					' entry is appended.
					For ii = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHFP)
						If vtCodLotGpsHFP(ii) = vCod Then
							vtDiasHFP(ii) = vtDiasHFP(ii) + vDias
							foundReserva = True
						End If
					Next 
					
					If Not foundReserva Then
						ReDim Preserve vtCodLotGpsHFP(ii)
						vtCodLotGpsHFP(ii) = vCod
						
						ReDim Preserve vtDiasHFP(ii)
						vtDiasHFP(ii) = vDias
						
						ReDim Preserve vtPercHFP(ii)
						vtPercHFP(ii) = 0
					End If
					
                    ' This row becomes the open segment, and its date and code carry into the next
                    ' iteration or into the tail step.
                    dIni = CDate(RecBusca.Fields("hcgDataCodigo").Value)
					If Not VB6Methods.IsNumeric6(RecBusca.Fields("hcgReserva").Value) Then
						vCod = dset.Fields("fihCodGRPS").Value
					Else
						vCod = Val(RecBusca.Fields("hcgReserva").Value)
					End If
					vTipoDias = 2
					
				End If
				
				RecBusca.MoveNext()
			Loop 
			
            ' The tail adds one day so that pDataF itself is counted. For example, a range from
            ' the 1st to the 30th, with code A in force at the start and code B from the 11th,
            ' gives A 10 days in the loop and B 20 days here.
            vDias = VB6VariantMethods.DateDiff6("d", dIni, pDataF) + 1
			
			Dim foundCompetencia As Boolean
			foundCompetencia = False
			
			Dim i As Short
			For i = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHFP)
				If vtCodLotGpsHFP(i) = vCod Then
					vtDiasHFP(i) = vtDiasHFP(i) + vDias
					foundCompetencia = True
				End If
			Next 
			
			If Not foundCompetencia Then
				ReDim Preserve vtCodLotGpsHFP(i)
				vtCodLotGpsHFP(i) = vCod
				
				ReDim Preserve vtDiasHFP(i)
				vtDiasHFP(i) = vDias
				
				ReDim Preserve vtPercHFP(i)
				vtPercHFP(i) = 0
			End If
			
			Dim mDias As Short
			mDias = 0
			' The segments add up to the inclusive length of the range, which is 30 in the
			' example.
			For i = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHFP)
				mDias = mDias + vtDiasHFP(i)
			Next 
			
			' Each share is a fraction of mDias rounded to six decimals through Format6, so in the
			' example A gets 0.333333 and B gets 0.666667.
			For i = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHFP)
                vtPercHFP(i) = CDbl(VB6Methods.Format6(vtDiasHFP(i) / mDias, "0.000000"))
			Next 
			
			fBuscaCodGPSHFP = True
			
		End If
		
Finaliza:
		' This block runs after both normal and error exits. RecBusca stays Nothing if Execute
		' failed, and then the close is skipped.
		If Not RecBusca Is Nothing Then
			RecBusca.Close()
		End If
		RecBusca = Nothing
		
		Exit Function
		
Trata_Erro: 
		
		' The error is reported through oErr, and the function returns False after the recordset
		' is released.
		Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código GPS - Histórico Férias Proporcionais")
		fBuscaCodGPSHFP = False
		Resume Finaliza
		
    End Function
	
	''' <summary>
	''' Applies the same segmenting to HIST_LOTACAO and fills vtCodLotGps, vtDias and vtPerc. This
	''' query filters only by person and date, and codes are taken from hltCodLotacao as they are.
	''' </summary>
	Private Function fBuscaCodLotCompet(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		
		Dim vSQL As String = ""
		Dim RecBusca As ADODB.Recordset
		Dim dIni As Date
		Dim vCod As String = ""
		Dim vTipoDias As Short
		Dim vDias As Short
		
		On Error GoTo Trata_Erro
		
		ReDim vtCodLotGps(0)
		ReDim vtDias(0)
		ReDim vtPerc(0)
		
		fBuscaCodLotCompet = False
		
		vSQL = "Select * FROM HIST_LOTACAO "
		
		vSQL = vSQL & " WHERE hltCodPessoa = " & Val(pCodPessoa)
		
		vSQL = vSQL & " And hltDataEntrada <= " & oLib.CR_FormatData(CStr(pDataF), HSIS.BDClasse)
		vSQL = vSQL & " ORDER BY hltDataEntrada ASC"
		
        RecBusca = HSIS.BDConexao.Execute(vSQL, , 0)
		
		' With no history, dset's current fihCodLotacao takes the whole inclusive range with a
		' share of 100.
		If RecBusca.EOF Then
			
			'Caso não ache histórico - procura pelo código de lotação ativo
			ReDim Preserve vtCodLotGps(1)
			vtCodLotGps(1) = dset.Fields("fihCodLotacao").Value
			
			ReDim Preserve vtDias(1)
            vtDias(1) = VB6VariantMethods.DateDiff6("d", pDataI, pDataF) + 1
			
			ReDim Preserve vtPerc(1)
			vtPerc(1) = 100
			
			fBuscaCodLotCompet = True
		Else
			vTipoDias = 0
			
			Do While Not RecBusca.EOF
				
				' The code in force at pDataI comes from the last entry dated on or before it.
				If VB6VariantMethods.DateDiff6("d", pDataI, RecBusca.Fields("hltDataEntrada").Value) <= 0 Then
                    dIni = CDate(pDataI)
					vCod = RecBusca.Fields("hltCodLotacao").Value
					vTipoDias = 1
				Else
					' Before any row has covered the start, the days up to this entry go to dset's
					' current fihCodLotacao.
					If vTipoDias = 0 Then
						vDias = VB6VariantMethods.DateDiff6("d", pDataI, RecBusca.Fields("hltDataEntrada").Value)
						vCod = dset.Fields("fihCodLotacao").Value
                    ElseIf vTipoDias = 1 Then
                        vDias = VB6VariantMethods.DateDiff6("d", dIni, RecBusca.Fields("hltDataEntrada").Value)
                    Else
                        vDias = VB6VariantMethods.DateDiff6("d", dIni, RecBusca.Fields("hltDataEntrada").Value)
					End If
					
					Dim foundCodLotacao As Boolean
					foundCodLotacao = False
					
					Dim ii As Short
					' Matching and appending work as in fBuscaCodGPSHFP, with ii one past the last
					' entry when nothing matched.
					For ii = 1 To VB6ArrayMethods.UBound6(vtCodLotGps)
						If vtCodLotGps(ii) = vCod Then
							vtDias(ii) = vtDias(ii) + vDias
							foundCodLotacao = True
						End If
					Next 
					
					If Not foundCodLotacao Then
						ReDim Preserve vtCodLotGps(ii)
						vtCodLotGps(ii) = vCod
						
						ReDim Preserve vtDias(ii)
						vtDias(ii) = vDias
						
						ReDim Preserve vtPerc(ii)
						vtPerc(ii) = 0
					End If
					
                    dIni = CDate(RecBusca.Fields("hltDataEntrada").Value)
					vCod = RecBusca.Fields("hltCodLotacao").Value
					vTipoDias = 2
					
				End If
				
				RecBusca.MoveNext()
			Loop 
			
            ' The added day counts pDataF. If every entry precedes pDataI, this single segment
            ' holds the whole range.
            vDias = VB6VariantMethods.DateDiff6("d", dIni, pDataF) + 1
			
			Dim foundCompetencia As Boolean
			foundCompetencia = False
			
			Dim i As Short
			For i = 1 To VB6ArrayMethods.UBound6(vtCodLotGps)
				If vtCodLotGps(i) = vCod Then
					vtDias(i) = vtDias(i) + vDias
					foundCompetencia = True
				End If
			Next 
			
			If Not foundCompetencia Then
				ReDim Preserve vtCodLotGps(i)
				vtCodLotGps(i) = vCod
				
				ReDim Preserve vtDias(i)
				vtDias(i) = vDias
				
				ReDim Preserve vtPerc(i)
				vtPerc(i) = 0
			End If
			
			Dim mDias As Short
			mDias = 0
			For i = 1 To VB6ArrayMethods.UBound6(vtCodLotGps)
				mDias = mDias + vtDias(i)
			Next 
			
			For i = 1 To VB6ArrayMethods.UBound6(vtCodLotGps)
                ' The shares are six-decimal fractions of the summed days.
                vtPerc(i) = CDbl(VB6Methods.Format6(vtDias(i) / mDias, "0.000000"))
			Next 
			
			fBuscaCodLotCompet = True
		End If
		
Finaliza:
		If Not RecBusca Is Nothing Then
			RecBusca.Close()
		End If
		RecBusca = Nothing
		
		Exit Function
		
Trata_Erro: 
		
		' The error is reported and False is returned once the recordset is closed.
		Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código Lotação")
		fBuscaCodLotCompet = False
		Resume Finaliza
		Resume
		
	End Function
	
	''' <summary>
	''' Fills vtCodLotGpsHT, vtDiasHT and vtPercHT from HIST_LOTACAO, filtered by both person and
	''' company, using the segmenting of fBuscaCodLotCompet.
	''' </summary>
	Private Function fBuscaCodLotTotal(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		
		Dim vSQL As String = ""
        Dim RecBusca As ADODB.Recordset
		Dim dIni As Date
		Dim vCod As String = ""
		Dim vTipoDias As Short
		Dim vDias As Short
		
		On Error GoTo Trata_Erro
		
		ReDim vtCodLotGpsHT(0)
		ReDim vtDiasHT(0)
		ReDim vtPercHT(0)
		
		fBuscaCodLotTotal = False
		
		vSQL = "SELECT * FROM HIST_LOTACAO "
		
		vSQL = vSQL & " WHERE hltCodPessoa = " & Val(pCodPessoa)
		vSQL = vSQL & " AND hltDataEntrada <= " & oLib.CR_FormatData(CStr(pDataF), HSIS.BDClasse)
		vSQL = vSQL & " AND hltCodEmpresa = '" & Replace(HSIS.CodEmpresa, "'", "''") & "'"
		
		vSQL = vSQL & " ORDER BY hltDataEntrada ASC"
		
        RecBusca = HSIS.BDConexao.Execute(vSQL, , 0)
		
		' Without history rows, dset's current lotação takes all the days with a share of 100.
		If RecBusca.EOF Then
			
			ReDim Preserve vtCodLotGpsHT(1)
			vtCodLotGpsHT(1) = dset.Fields("fihCodLotacao").Value
			
			ReDim Preserve vtDiasHT(1)
            vtDiasHT(1) = VB6VariantMethods.DateDiff6("d", pDataI, pDataF) + 1
			
			ReDim Preserve vtPercHT(1)
			vtPercHT(1) = 100
			
			fBuscaCodLotTotal = True
		Else
			vTipoDias = 0
			
			Do While Not RecBusca.EOF
				If VB6VariantMethods.DateDiff6("d", pDataI, RecBusca.Fields("hltDataEntrada").Value) <= 0 Then
                    dIni = CDate(pDataI)
					vCod = RecBusca.Fields("hltCodLotacao").Value
					vTipoDias = 1
				Else
					' This is the first entry after the start, so the gap from pDataI goes to
					' dset's current lotação.
					If vTipoDias = 0 Then
						vDias = VB6VariantMethods.DateDiff6("d", pDataI, RecBusca.Fields("hltDataEntrada").Value)
						vCod = dset.Fields("fihCodLotacao").Value
                    ElseIf vTipoDias = 1 Then
                        vDias = VB6VariantMethods.DateDiff6("d", dIni, RecBusca.Fields("hltDataEntrada").Value)
                    Else
                        vDias = VB6VariantMethods.DateDiff6("d", dIni, RecBusca.Fields("hltDataEntrada").Value)
					End If
					
					Dim foundReserva As Boolean
					foundReserva = False
					
					Dim ii As Short
					' A new code lands at ii, one past the last entry, when no match was found.
					For ii = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHT)
						If vtCodLotGpsHT(ii) = vCod Then
							vtDiasHT(ii) = vtDiasHT(ii) + vDias
							foundReserva = True
						End If
					Next 
					
					If Not foundReserva Then
						ReDim Preserve vtCodLotGpsHT(ii)
						vtCodLotGpsHT(ii) = vCod
						
						ReDim Preserve vtDiasHT(ii)
						vtDiasHT(ii) = vDias
						
						ReDim Preserve vtPercHT(ii)
						vtPercHT(ii) = 0
					End If
					
                    dIni = CDate(RecBusca.Fields("hltDataEntrada").Value)
					vCod = RecBusca.Fields("hltCodLotacao").Value
					vTipoDias = 2
					
				End If
				
				RecBusca.MoveNext()
			Loop 
			
            ' The closing segment runs from the last change date through pDataF inclusive.
            vDias = VB6VariantMethods.DateDiff6("d", dIni, pDataF) + 1
			
			Dim foundCompetencia As Boolean
			foundCompetencia = False
			
			Dim i As Short
			For i = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHT)
				If vtCodLotGpsHT(i) = vCod Then
					vtDiasHT(i) = vtDiasHT(i) + vDias
					foundCompetencia = True
				End If
			Next 
			
			If Not foundCompetencia Then
				ReDim Preserve vtCodLotGpsHT(i)
				vtCodLotGpsHT(i) = vCod
				
				ReDim Preserve vtDiasHT(i)
				vtDiasHT(i) = vDias
				
				ReDim Preserve vtPercHT(i)
				vtPercHT(i) = 0
			End If
			
			Dim mDias As Short
			mDias = 0
			For i = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHT)
				mDias = mDias + vtDiasHT(i)
			Next 
			
			For i = 1 To VB6ArrayMethods.UBound6(vtCodLotGpsHT)
                ' The shares are fractions of the total days, rounded to six decimals.
                vtPercHT(i) = CDbl(VB6Methods.Format6(vtDiasHT(i) / mDias, "0.000000"))
			Next 
			
			fBuscaCodLotTotal = True
		End If
		
Finaliza:
		If Not RecBusca Is Nothing Then
			RecBusca.Close()
		End If
		RecBusca = Nothing
		
		Exit Function
		
Trata_Erro: 
		
		' Errors are reported under this label, and the function returns False.
		Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código Lotação - Histórico Total")
		fBuscaCodLotTotal = False
		Resume Finaliza
    End Function
End Class
