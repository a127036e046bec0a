' Splits a period among contribution codes for one person by reading the code-history table and
' counting the days each code was in force. Two functions do this the same way, one filling the
' HFN arrays and the other the HFV arrays. Each clears its three arrays, queries history rows
' dated on or before the period end, walks them in date order to add up days per code, then turns
' the days into each code's share. Both read the default code from dset's fihCodGRPS field, so
' dset must be on the right row before either is called. The arrays run in parallel from index 1,
' and index 0 is not filled.
Partial Friend Class f77RateioLotacao
	Inherits VBLibrary.VB6Form
	
	
	'Verifica se há código gps definido sobre o mes/ano
	
	
	Private Function fBuscaCodGPSHFN(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		Dim strSql As String
		
		' Tracks what the loop has seen: 0 means no history row on or before pDataI yet, 1 means
		' such a row set the opening code, and 2 means a row after pDataI has closed a segment.
		Dim n As Short
		
		Dim rdoHcg As ADODB.Recordset
		
		' Start date of the segment now open; it moves to each later row's date.
		Dim dDataIni As Date
		' Code for the open segment, compared as text with the array entries; Val turns a numeric
		' reserve such as "007" into "7".
		Dim sLotGPS As String
		Dim bChave As Boolean
		Dim i As Short
		Dim nQteDias As Short
		Dim nTotDias As Short
		
        ' Any failure jumps to TrataErro, which reports it and returns False.
        On Error GoTo TrataErro

        ' Resets the three parallel arrays so results from an earlier call do not carry over into
        ' this one.
        ReDim vtCodLotGpsHFN(0)
        ReDim vtDiasHFN(0)
        ReDim vtPercHFN(0)
		
		fBuscaCodGPSHFN = False
		
		strSql = "SELECT * FROM HIST_COD_GFIP "
		' Val makes the person code numeric before it goes into the SQL text; the company code
		' below has its quotes doubled for the same reason.
		strSql = strSql & " WHERE hcgCodPessoa = " & Val(pCodPessoa)
        strSql = strSql & " AND hcgDataCodigo <= " & CR77Lib.oLib.CR_FormatData(CStr(pDataF), CR77LibLogin.HSIS.BDClasse)
        strSql = strSql & " AND hcgCodEmpresa = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
		' Ascending order matters: the loop treats each row as starting a segment that ends at the
		' next row's date.
		strSql = strSql & " ORDER BY hcgDataCodigo ASC"
		
		' The recordset opened here is closed at Erro_Sair on both the success and error paths.
		rdoHcg = CR77LibLogin.HSIS.BDConexao.Execute(strSql)
		
		' With no history row up to pDataF, the whole period belongs to the default code, so a
		' single entry gets every day from pDataI to pDataF inclusive and the value 100.
		If rdoHcg.EOF Then
            ReDim Preserve vtCodLotGpsHFN(1)
            vtCodLotGpsHFN(1) = dset.Fields("fihCodGRPS").Value
            ReDim Preserve vtDiasHFN(1)
            ' The +1 counts both ends, so the 1st to the 30th gives 29 + 1 = 30 days.
            vtDiasHFN(1) = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
            ReDim Preserve vtPercHFN(1)
            vtPercHFN(1) = 100
			fBuscaCodGPSHFN = True
		Else
			n = 0
			Do While Not rdoHcg.EOF
				
                ' Rows dated on or before pDataI only choose the opening code; a later such row
                ' overwrites an earlier one, so the last one before the period wins.
                If VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, rdoHcg.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <= 0 Then
                    dDataIni = CDate(pDataI)

                    ' A non-numeric hcgReserva falls back to the default code from dset.
                    If Not VBLibrary.VB6Methods.IsNumeric6(rdoHcg.Fields("hcgReserva").Value) Then
                        sLotGPS = dset.Fields("fihCodGRPS").Value
                    Else
                        sLotGPS = Val(rdoHcg.Fields("hcgReserva").Value)
                    End If

                    n = 1
                Else
                    ' With no earlier row, the stretch from pDataI up to this row's date belongs
                    ' to the default code.
                    If (n = 0) Then
                        nQteDias = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, rdoHcg.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                        sLotGPS = dset.Fields("fihCodGRPS").Value
                    ElseIf (n = 1) Then
                        ' Counts days from the open segment's start up to this row's date,
                        ' excluding that date, because the row's date starts the next segment.
                        nQteDias = VBLibrary.VB6VariantMethods.DateDiff6("d", dDataIni, rdoHcg.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    Else
                        nQteDias = VBLibrary.VB6VariantMethods.DateDiff6("d", dDataIni, rdoHcg.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    End If

                    bChave = False

                    ' Adds the days to the code's entry if it is already present; when nothing
                    ' matches, the loop leaves i at UBound + 1, which is the slot the append below
                    ' uses.
                    For i = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1)
                        If vtCodLotGpsHFN(i) = sLotGPS Then
                            vtDiasHFN(i) = vtDiasHFN(i) + nQteDias
                            bChave = True
                        End If
                    Next

                    ' For a new code, grows all three arrays together so they keep the same
                    ' length; the share is filled in later.
                    If Not bChave Then
                        ReDim Preserve vtCodLotGpsHFN(i)
                        vtCodLotGpsHFN(i) = sLotGPS
                        ReDim Preserve vtDiasHFN(i)
                        vtDiasHFN(i) = nQteDias
                        ReDim Preserve vtPercHFN(i)
                        vtPercHFN(i) = 0
                    End If

                    'atualiza a data inicial com a data do rateio do registro corrente
                    dDataIni = CDate(rdoHcg.Fields("hcgDataCodigo").Value)
                    ' This row's code becomes the open segment's code from its date onward.
                    If Not VBLibrary.VB6Methods.IsNumeric6(rdoHcg.Fields("hcgReserva").Value) Then
                        sLotGPS = dset.Fields("fihCodGRPS").Value
                    Else
                        sLotGPS = Val(rdoHcg.Fields("hcgReserva").Value)
                    End If
                    n = 2
                End If

                rdoHcg.MoveNext()
            Loop
			
			'calcula o percentual de dias trabalhados em cada codigo GPS
			nQteDias = VBLibrary.VB6VariantMethods.DateDiff6("d", dDataIni, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
			
			'verifica se o ultimo codigo GPS persistiu no Historico
			bChave = False
			
			'verifica em que posicao do vetor está o codigo GPS
			For i = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1)
				' The last open segment runs to pDataF inclusive, hence the +1 above; it is merged
				' into its code's entry or appended, as in the loop.
				If vtCodLotGpsHFN(i) = sLotGPS Then
					vtDiasHFN(i) = vtDiasHFN(i) + nQteDias
					bChave = True
				End If
			Next 
			
			If Not bChave Then
                ReDim Preserve vtCodLotGpsHFN(i)
				vtCodLotGpsHFN(i) = sLotGPS
                ReDim Preserve vtDiasHFN(i)
				vtDiasHFN(i) = nQteDias
                ReDim Preserve vtPercHFN(i)
				vtPercHFN(i) = 0
			End If
			
			nTotDias = 0
			
			' Total days over all entries, used as the denominator for each share.
			For i = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1)
				nTotDias = nTotDias + vtDiasHFN(i)
			Next 
			
			For i = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFN, 1)
				' Each share is a ratio of the total kept to six decimals. Example: for the 1st to
				' the 30th, a row before the 1st with reserve 5 and a row on the 11th with reserve
				' 7 give code 5 ten days and code 7 twenty days, so the shares are "0.333333" and
				' "0.666667".
				vtPercHFN(i) = VBLibrary.VB6Methods.Format6((vtDiasHFN(i) / nTotDias), "0.000000", 0, 0)
			Next 
			
			fBuscaCodGPSHFN = True
			
		End If
		
Erro_Sair: 
		
		' Resume Next keeps a failing Close from re-entering the handler.
		On Error Resume Next
		
		If Not rdoHcg Is Nothing Then
			rdoHcg.Close()
		End If
        rdoHcg = Nothing
		
		Exit Function

TrataErro: 
		
        ' The caption names the task so the report shows which function failed.
        CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código GPS - Histórico Férias Normais")
		fBuscaCodGPSHFN = False
		' Resume clears the error state and runs the shared cleanup.
		Resume Erro_Sair
		
	End Function
	
	''' <summary>
	''' Same steps as fBuscaCodGPSHFN, but fills vtCodLotGpsHFV, vtDiasHFV and vtPercHFV and reports
	''' errors under its own caption, so a logic change in one function needs the same change in the
	''' other.
	''' </summary>
	Private Function fBuscaCodGPSHFV(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		Dim strSql As String
		
		Dim n As Short
		
		Dim rdoHcg As ADODB.Recordset
		
		Dim dDataIni As Date
		Dim sLotGPS As String
		Dim bChave As Boolean
		Dim i As Short
		Dim nQteDias As Short
		Dim nTotDias As Short
		
        On Error GoTo TrataErro

        ' Cleared for the same reason as the HFN arrays.
        ReDim vtCodLotGpsHFV(0)
        ReDim vtDiasHFV(0)
        ReDim vtPercHFV(0)
		
		fBuscaCodGPSHFV = False
		
		strSql = "SELECT * FROM HIST_COD_GFIP "
		strSql = strSql & " WHERE hcgCodPessoa = " & Val(pCodPessoa)
        strSql = strSql & " AND hcgDataCodigo <= " & CR77Lib.oLib.CR_FormatData(CStr(pDataF), CR77LibLogin.HSIS.BDClasse)
        strSql = strSql & " AND hcgCodEmpresa = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'"
		strSql = strSql & " ORDER BY hcgDataCodigo ASC"
		
		rdoHcg = CR77LibLogin.HSIS.BDConexao.Execute(strSql)
		
		' With empty history, a single entry for the default code covers every day of the period.
		If rdoHcg.EOF Then
            ReDim Preserve vtCodLotGpsHFV(1)
            vtCodLotGpsHFV(1) = dset.Fields("fihCodGRPS").Value
            ReDim Preserve vtDiasHFV(1)
            vtDiasHFV(1) = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
            ReDim Preserve vtPercHFV(1)
            vtPercHFV(1) = 100
			fBuscaCodGPSHFV = True
		Else
			n = 0
			Do While Not rdoHcg.EOF
				
                ' As in the HFN version, rows up to pDataI only pick the opening code.
                If VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, rdoHcg.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <= 0 Then
                    dDataIni = CDate(pDataI)

                    If Not VBLibrary.VB6Methods.IsNumeric6(rdoHcg.Fields("hcgReserva").Value) Then
                        sLotGPS = dset.Fields("fihCodGRPS").Value
                    Else
                        sLotGPS = Val(rdoHcg.Fields("hcgReserva").Value)
                    End If

                    n = 1
                Else
                    ' With n = 0, the days from pDataI go to the default code.
                    If (n = 0) Then
                        nQteDias = VBLibrary.VB6VariantMethods.DateDiff6("d", pDataI, rdoHcg.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                        sLotGPS = dset.Fields("fihCodGRPS").Value
                    ElseIf (n = 1) Then
                        nQteDias = VBLibrary.VB6VariantMethods.DateDiff6("d", dDataIni, rdoHcg.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    Else
                        nQteDias = VBLibrary.VB6VariantMethods.DateDiff6("d", dDataIni, rdoHcg.Fields("hcgDataCodigo").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    End If

                    bChave = False

                    ' When no entry matches, i ends at UBound + 1, which gives the append index.
                    For i = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1)
                        If vtCodLotGpsHFV(i) = sLotGPS Then
                            vtDiasHFV(i) = vtDiasHFV(i) + nQteDias
                            bChave = True
                        End If
                    Next

                    If Not bChave Then
                        ReDim Preserve vtCodLotGpsHFV(i)
                        vtCodLotGpsHFV(i) = sLotGPS
                        ReDim Preserve vtDiasHFV(i)
                        vtDiasHFV(i) = nQteDias
                        ReDim Preserve vtPercHFV(i)
                        vtPercHFV(i) = 0
                    End If

                    'atualiza a data inicial com a data do rateio do registro corrente
                    dDataIni = CDate(rdoHcg.Fields("hcgDataCodigo").Value)
                    If Not VBLibrary.VB6Methods.IsNumeric6(rdoHcg.Fields("hcgReserva").Value) Then
                        sLotGPS = dset.Fields("fihCodGRPS").Value
                    Else
                        sLotGPS = Val(rdoHcg.Fields("hcgReserva").Value)
                    End If
                    n = 2
                End If

                rdoHcg.MoveNext()
            Loop
			
			'calcula o percentual de dias trabalhados em cada codigo GPS
			nQteDias = VBLibrary.VB6VariantMethods.DateDiff6("d", dDataIni, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
			
			'verifica se o ultimo codigo GPS persistiu no Historico
			bChave = False
			
			'verifica em que posicao do vetor está o codigo GPS
			For i = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1)
				' Merges the final segment, from the last row's date to pDataF, here.
				If vtCodLotGpsHFV(i) = sLotGPS Then
					vtDiasHFV(i) = vtDiasHFV(i) + nQteDias
					bChave = True
				End If
			Next 
			
			If Not bChave Then
                ReDim Preserve vtCodLotGpsHFV(i)
				vtCodLotGpsHFV(i) = sLotGPS
                ReDim Preserve vtDiasHFV(i)
				vtDiasHFV(i) = nQteDias
                ReDim Preserve vtPercHFV(i)
				vtPercHFV(i) = 0
			End If
			
			nTotDias = 0
			
			For i = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1)
				' Sum of days over all HFV entries, used as the share denominator.
				nTotDias = nTotDias + vtDiasHFV(i)
			Next 
			
			For i = 1 To VBLibrary.VB6ArrayMethods.UBound6(vtCodLotGpsHFV, 1)
				' Stores each share as a six-decimal ratio of the HFV total.
				vtPercHFV(i) = VBLibrary.VB6Methods.Format6((vtDiasHFV(i) / nTotDias), "0.000000", 0, 0)
			Next 
			
			fBuscaCodGPSHFV = True
			
		End If
		
Erro_Sair: 
		
		' Closes the recordset on both exit paths.
		On Error Resume Next
		
		If Not rdoHcg Is Nothing Then
			rdoHcg.Close()
		End If
        rdoHcg = Nothing
		
		Exit Function

TrataErro: 
		
        ' Reports the error, then returns False through the common exit.
        CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código GPS - Histórico Férias Vencidas")
		fBuscaCodGPSHFV = False
		Resume Erro_Sair
		
	End Function
End Class
