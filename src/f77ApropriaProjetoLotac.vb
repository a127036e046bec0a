' Windows form class on VBLibrary's VB6 form base that holds ADODB recordsets and parallel arrays
' used to prepare apportionment data. The shown method reads a person's HIST_LOTACAO history in
' entry-date order and splits a date range among lotação codes by counting the days each code is
' in force. Results go into the form-level arrays vtCodLotGps, vtDias and vtPerc, which share
' index positions starting at 1. dsethd must already sit on the current record before the method
' is called.
Option Explicit On
Option Strict Off
Imports VBLibrary
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class f77ApropriaProjetoLotac
	Inherits VBLibrary.VB6Form
	'=========================================================================
	'   Sistema       : RATEIO
	'   Programa      : f77ApropriaProjetoLotac
	'   Descricao     : Gera dados necessarios para o rateio
	'=========================================================================

	'recebe dataset verbas de referencia
	Private dsethd As ADODB.Recordset
	Private dset As ADODB.Recordset
	Private dsetprg As ADODB.Recordset
	Dim llCompetencia As Integer
	Dim vtCodEmpresa() As String
	Dim vtCodFolha() As String
	Dim vtDtInicVigencia() As Object
	Dim vtDtFimVigencia() As Object
	Dim vtTpFol() As Short

	Dim vtCaracFolha() As Short

	Dim tbCodProj() As String
	Dim tbCodAtiv() As String
	Dim tbCodLotac() As String
	Dim tbParticip() As Single
	Dim tbPreponderante() As Short

	Dim ArqMsg As Short

	Dim FlagErro As Boolean

	Dim vEmpresa() As String
	Dim vTpFolha() As String
	Dim vEmpresaProc() As String
	Dim iCtEmpProc As Short
	Dim iMetodoRateio As Short
	Dim dtInicio As Object
	Dim dtFim As Object
	Dim dtFimAux As Object

	''' <summary>
	''' Returns True when the arrays were filled and False after an error; the local dset hides the
	''' form-level field of the same name.
	''' </summary>
	Private Function fBuscaCodLotCompet(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		Dim lsSql As String
		Dim dset As ADODB.Recordset

		On Error GoTo TrataErro

		' Index 0 stays empty, so entries run from 1 to UBound.
		ReDim vtCodLotGps(0)
		ReDim vtDias(0)
		ReDim vtPerc(0)

		fBuscaCodLotCompet = False

		' Only rows entering on or before the period end are read, and ascending order lets each
		' row close the segment the previous row opened.
		lsSql = "SELECT * FROM HIST_LOTACAO "
		lsSql = lsSql & " WHERE hltCodPessoa = " & pCodPessoa
		lsSql = lsSql & " AND hltDataEntrada <= " & oLib.CR_FormatData(pDataF, HSIS.BDClasse)
		lsSql = lsSql & " ORDER BY hltDataEntrada ASC"

		dset = HSIS.BDConexao.Execute(lsSql)

		' With no history, the whole inclusive period goes to the code from dsethd; for example,
		' days 1 to 30 give 30 days at 100.
		If dset.EOF Then
			ReDim Preserve vtCodLotGps(1)
			vtCodLotGps(1) = dsethd.Fields("fihCodLotacao").Value

			ReDim Preserve vtDias(1)
			vtDias(1) = VB6VariantMethods.DateDiff6("d", pDataI, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

			ReDim Preserve vtPerc(1)
			vtPerc(1) = 100

			fBuscaCodLotCompet = True

		Else
			'Pega data de vigencia com base no D-1.
			'Se D-1 for menor que data de inicio, data de vigencia na data de inicio
			Dim lIntAux As Short = 0
			Dim lDbVig As Date
			Dim lCodLota As String
			Dim lQtdeDias As Short
			Dim lDuplica As Boolean
			Dim k As Short
			Dim lTotDias As Short

			Do Until dset.EOF
				' A row entering on or before pDataI only moves the segment start to pDataI, so
				' the last such row supplies the opening code.
				If VB6VariantMethods.DateDiff6("d", pDataI, dset.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <= 0 Then
					lDbVig = pDataI
					lCodLota = dset.Fields("hltCodLotacao").Value
					lIntAux = 1
				Else
					' With no earlier row, the days before this entry belong to the dsethd code.
					If lIntAux = 0 Then 'Significa que não há D-1 maior que data de inicio, pega dados de fih
						lQtdeDias = VB6VariantMethods.DateDiff6("d", pDataI, dset.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
						lCodLota = dsethd.Fields("fihCodLotacao").Value
					ElseIf lIntAux = 1 Then
						lQtdeDias = VB6VariantMethods.DateDiff6("d", lDbVig, dset.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
					Else
						lQtdeDias = VB6VariantMethods.DateDiff6("d", lDbVig, dset.Fields("hltDataEntrada").Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
					End If

					lDuplica = False

					For k = 1 To VB6ArrayMethods.UBound6(vtCodLotGps, 1)
						If vtCodLotGps(k) = lCodLota Then
							vtDias(k) = vtDias(k) + lQtdeDias
							lDuplica = True
						End If
					Next

					If lDuplica = False Then
						' After the For loop, k is UBound plus one, so this appends a new slot.
						ReDim Preserve vtCodLotGps(k)
						vtCodLotGps(k) = lCodLota

						ReDim Preserve vtDias(k)
						vtDias(k) = lQtdeDias

						ReDim Preserve vtPerc(k)
						vtPerc(k) = 0
					End If

					lDbVig = dset.Fields("hltDataEntrada").Value
					lCodLota = dset.Fields("hltCodLotacao").Value
					lIntAux = 2
				End If

				dset.MoveNext()
			Loop

			' The last segment runs inclusively to pDataF. For example, in a period of days 1 to
			' 30, with code A from before day 1 and code B entering on day 11, A gets 10 days and
			' B gets 20.
			lQtdeDias = VB6VariantMethods.DateDiff6("d", lDbVig, pDataF, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

			lDuplica = False

			For k = 1 To VB6ArrayMethods.UBound6(vtCodLotGps, 1)
				If vtCodLotGps(k) = lCodLota Then
					vtDias(k) = vtDias(k) + lQtdeDias
					lDuplica = True
				End If
			Next

			If lDuplica = False Then
				ReDim Preserve vtCodLotGps(k)
				vtCodLotGps(k) = lCodLota

				ReDim Preserve vtDias(k)
				vtDias(k) = lQtdeDias

				ReDim Preserve vtPerc(k)
				vtPerc(k) = 0
			End If

			lTotDias = 0
			'Calcula os percentuais
			For k = 1 To VB6ArrayMethods.UBound6(vtCodLotGps, 1)
				lTotDias = lTotDias + vtDias(k)
			Next

			For k = 1 To VB6ArrayMethods.UBound6(vtCodLotGps, 1)
				' Each share is a fraction of the total days with six decimals, so the example
				' gives 0.333333 and 0.666667.
				vtPerc(k) = VB6Methods.Format6(vtDias(k) / lTotDias, "0.000000", 0, 0)
			Next

			fBuscaCodLotCompet = True
		End If

Saida:
		If Not dset Is Nothing Then
			dset.Close()
		End If
		dset = Nothing
		Exit Function

' The error is reported, False is returned, and execution resumes at Saida so the recordset is
' still closed.
TrataErro:
		Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código Lotação")
		fBuscaCodLotCompet = False
		Resume Saida
		Resume

	End Function

	''' <summary>
	''' Output arrays written by fBuscaCodLotCompet and kept parallel by index.
	''' </summary>
	Dim vtCodLotGps() As String
	Dim vtDias() As Short
	Dim vtPerc() As Double

	Dim dsetmov As ADODB.Recordset
	Dim dsetmvc As ADODB.Recordset
	Dim dsetmvl As ADODB.Recordset

	Dim tbTotParLot() As Double

	Dim tbLotac() As String
	Dim vtCodLotGpsHT() As String
	Dim vtDiasHT() As Integer
	Dim vtPercHT() As Double

	Private components As System.ComponentModel.IContainer
	Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
	Public optOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public opRes As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)

End Class
