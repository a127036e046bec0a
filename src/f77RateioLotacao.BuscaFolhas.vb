' Splits a person's days in a period across lotação codes using the lotação history, fills the
' grCot grid with the payroll sheets of the competência, and handles the quotation and
' summary-report buttons. fBuscaCodLotHFP reads HIST_LOTACAO rows and accumulates days per code
' into the form-level arrays vtCodLotGpsHFP, vtDiasHFP and vtPercHFP, falling back to the lotação
' in the current dset row. cmdBuscaFolhas_Click must run before the report button is usable, since
' it fills the grid and enables that button. cmdFolhaResumo_Click then reads the checked row back
' into the vt arrays and the RT_ globals before opening the report form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Imports VBLibrary.VB6Methods
Imports VBLibrary.VB6VariantMethods
Imports VBLibrary.VB6ArrayMethods
Partial Friend Class f77RateioLotacao
	Inherits VB6Form

    '=================================================
	'LOTACOES GPS - FERIAS PROPORCIONAL

	Private Function fBuscaCodLotHFP(ByVal pCodPessoa As Object, ByVal pDataI As Object, ByVal pDataF As Object) As Boolean
		' Any error jumps to L1, which reports it, returns False and resumes at L0 so the
		' recordset is still closed.
		On Error GoTo L1
		Dim SQLChg As String = ""
		Dim RecChg As ADODB.Recordset
		Dim dtate As Date
		Dim vtate As String
		Dim llQdeDias As Integer
		Dim llTotal As Integer
		Dim fAchou As Boolean
		Dim i As Integer
		Dim j As Integer
		' Index 0 is never filled, so entries start at 1 and UBound6 equals the number of distinct
		' codes.
		ReDim vtCodLotGpsHFP(0)
		ReDim vtDiasHFP(0)
		ReDim vtPercHFP(0)

		fBuscaCodLotHFP = False

		' Only entries before pDataF are read, in ascending date order, because each row ends the
		' interval opened by the row before it.
		SQLChg = "SELECT * FROM HIST_LOTACAO "
		SQLChg = SQLChg & " WHERE hltCodPessoa = " & CLng(pCodPessoa)
		SQLChg = SQLChg & " AND hltDataEntrada < " & oLib.CR_FormatData(pDataF, HSIS.BDClasse)
		SQLChg = SQLChg & " AND hltCodEmpresa = '" & Replace(HSIS.CodEmpresa, "'", "''") & "'"
		SQLChg = SQLChg & " ORDER BY hltDataEntrada ASC"

		' - busca último histórico de movimentação
		RecChg = HSIS.BDConexao.Execute(SQLChg)

		' With no history, the whole period, counted inclusively (day 1 to day 10 gives 10), goes
		' to the lotação of the current dset row with percentage 100.
		If RecChg.EOF Then
			ReDim Preserve vtCodLotGpsHFP(1)
			vtCodLotGpsHFP(1) = dset.Fields("fihCodLotacao").Value

			ReDim Preserve vtDiasHFP(1)
			vtDiasHFP(1) = DateDiff6("d", pDataI, pDataF) + 1

			ReDim Preserve vtPercHFP(1)
			vtPercHFP(1) = 100

			fBuscaCodLotHFP = True
		Else
			' - calcula o periodo pela data de entrada
			i = 0
			' Enquanto a data de entrada for maior
			' que a data inicial do periodo, processar
			Do While Not RecChg.EOF
				' Entries on or before pDataI mean the period starts in that lotação; a later such
				' row overwrites vtate, so the last one before the start wins.
				If DateDiff("d", pDataI, RecChg.Fields("hltDataEntrada").Value) <= 0 Then

					dtate = CDate(pDataI)
					vtate = RecChg.Fields("hltCodLotacao").Value

					i = 1

				Else

					' First entry falls after pDataI with none before it: the days from pDataI up
					' to the entry date belong to the dset lotação, e.g. start on the 1st and
					' entry on the 11th gives 10 days.
					If i = 0 Then

						llQdeDias = DateDiff("d", pDataI, RecChg.Fields("hltDataEntrada").Value)
						vtate = dset.Fields("fihCodLotacao").Value

					ElseIf i = 1 Then

						' Both remaining branches count from the start of the current interval up
						' to, but excluding, the new entry date.
						llQdeDias = DateDiff("d", dtate, RecChg.Fields("hltDataEntrada").Value)
					Else

						llQdeDias = DateDiff("d", dtate, RecChg.Fields("hltDataEntrada").Value)
					End If

					' -verifica se codigo de lotacao ja esta caragado
					' -apenas com a quantidade de dias, se for o caso
					fAchou = False
					' Merges repeated codes by adding days; when nothing matches the loop ends
					' with j = UBound6 + 1 (1 for the empty array), so the ReDim below appends one
					' slot.
					For j = 1 To UBound6(vtCodLotGpsHFP)
						If vtCodLotGpsHFP(j) = vtate Then
							vtDiasHFP(j) = vtDiasHFP(j) + llQdeDias
							fAchou = True
						End If
					Next j

					If Not fAchou Then
						ReDim Preserve vtCodLotGpsHFP(j)
						vtCodLotGpsHFP(j) = vtate

						ReDim Preserve vtDiasHFP(j)
						vtDiasHFP(j) = llQdeDias

						ReDim Preserve vtPercHFP(j)
						vtPercHFP(j) = 0
					End If

					' The entry just reached becomes the open interval, starting on its own date.
					dtate = CDate(RecChg.Fields("hltDataEntrada").Value)
					vtate = RecChg.Fields("hltCodLotacao").Value

					i = 2

				End If

				RecChg.MoveNext()
			Loop

			' The last open interval runs to pDataF inclusive, e.g. from the 21st to the 30th
			' gives 10 days; if every entry was before pDataI, dtate is pDataI and the whole
			' period counts.
			llQdeDias = DateDiff("d", dtate, pDataF) + 1

			' -verifica se codigo de lotacao ja esta caragado
			' -apenas com a quantidade de dias, se for o caso
			fAchou = False
			For j = 1 To UBound6(vtCodLotGpsHFP)
				If vtCodLotGpsHFP(j) = vtate Then
					vtDiasHFP(j) = vtDiasHFP(j) + llQdeDias
					fAchou = True
				End If
			Next j

			If Not fAchou Then
				ReDim Preserve vtCodLotGpsHFP(j)
				vtCodLotGpsHFP(j) = vtate

				ReDim Preserve vtDiasHFP(j)
				vtDiasHFP(j) = llQdeDias

				ReDim Preserve vtPercHFP(j)
				vtPercHFP(j) = 0
			End If

			' Calcula a quantidade de dias.
			llTotal = 0
			' The sum of days over all codes is the divisor for the shares below.
			For j = 1 To UBound6(vtCodLotGpsHFP)
				llTotal = llTotal + vtDiasHFP(j)
			Next

			' -rateia o percentual de acordo com a quantidade de dias trabalhados
			For j = 1 To UBound6(vtCodLotGpsHFP)
				' Each share is a fraction of 1 rounded to six decimals through the format string,
				' e.g. 10 of 30 days gives 0.333333.
				vtPercHFP(j) = CDbl(Format6(vtDiasHFP(j) / llTotal, "0.000000"))
			Next

			fBuscaCodLotHFP = True
		End If

L0:
		' Cleanup shared by the normal path and the error path.
		If Not RecChg Is Nothing Then RecChg.Close()
		RecChg = Nothing

		Exit Function
		' --------------------------------------------------------------
L1:
		oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Busca Código Lotação - Histórico Férias Proporcionais")
		fBuscaCodLotHFP = False
		Resume L0
		Resume
	End Function

    Private Sub cmdBuscaFolhas_Click() Handles cmdBuscaFolhas.Click
        On Error GoTo L1
        Dim objParm As New o77ParametroCalculo
        Dim iRetorno As Short
        Dim iLinha As Short
        Dim iSubRetorno As Short
        Dim iCaracFolha As Short

        ' A competência the library flags as incompatible stops the search with message 535 and
        ' returns focus to the field.
        If oLib.CR_fValidaCompetencia(Trim(txeCompet.Text)) = CRLib80.crEnumValCompetencia.DataIncompativel Then
            iRetorno = oErr.CR_Msg(535, vbOKOnly + vbCritical, "Crítica")
            txeCompet.SetFocus()
            Exit Sub
        End If

        MousePointer = VBRUN.MousePointerConstants.vbHourglass

        With objParm
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        ' Setting Rows to 1 clears the grid down to its header, then it is sized to as many rows
        ' as the grid height divided by 230 allows.
        With grCot
            .Rows = 1
            .Rows = .Height / 230
        End With

        With objParm
            .CodEmpresa = HSIS.CodEmpresa
            ' Uses the form-level llCompetencia, not the text just validated.
            .DataCompetencia = llCompetencia
            .ValidFolha = 0

            ' -monta os contratos
            .MontaSet()

            iLinha = 1
            Do While .Retorno = 0
                grCot.Row = iLinha

                grCot.Col = 0
                grCot.ColAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                grCot.Text = Format6(.CodFolha, "0#\.0#")

                grCot.Col = 1
                grCot.Text = oModObj.CR_fGetNomeFolha(P_EmpTpFolha, .CodFolha)

                iCaracFolha = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, .CodFolha)

                grCot.Col = 2
                grCot.ColAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                ' Column 2 is left blank; it is the selection column whose picture
                ' cmdFolhaResumo_Click checks.
                grCot.Text = ""

                grCot.Col = 3
                grCot.ColAlignment(3) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                grCot.Text = Format6(.DtInicVigencia, "dd/mm/yyyy")

                grCot.Col = 4
                grCot.ColAlignment(4) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                grCot.Text = Format6(.DtFimVigencia, "dd/mm/yyyy")

                grCot.Col = 5
                ' - traduz a caracteristica da folha dado o codigo
                grCot.Text = CR_fCaracFolhaLit(.CaracFolha, iCaracFolha)

                iLinha = iLinha + 1

                ' Grows the grid once rows run past the initial size, keeping one spare row.
                If iLinha > grCot.Rows - 1 Then
                    grCot.Rows = iLinha + 1
                End If

                .LeProximo()
            Loop
        End With

        ' iLinha still 1 means the set returned no sheet.
        If iLinha = 1 Then
            grCot.Row = 1
            grCot.Col = 1
            grCot.Text = "<tabela vazia>"
        End If

        ' The grid-dependent buttons and the second tab are only enabled after a search.
        grCot.Enabled = True
        SSTab1.TabEnabled(1) = True
        cmdImprime.Enabled = True
        cmdGeraRateio.Enabled = True
        cmdFolhaResumo.Enabled = True
        cmdReciboPagto.Enabled = True
        CRTBAR1.CR_SetBarra("0000001")

L0:
        grCot.Row = 1
        grCot.Col = 0

        objParm = Nothing

        MousePointer = VBRUN.MousePointerConstants.vbDefault

        Exit Sub

L1:
        ' Choosing Ignore resumes at the next statement; anything else goes to cleanup.
        iSubRetorno = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Busca Folhas")
        If iSubRetorno = vbIgnore Then Resume Next
        Resume L0

    End Sub

    Private Sub cmdCotacao_Click() Handles cmdCotacao.Click

        ' - repassa o nome e o codigo buscados para as variaveis globais
        F_ratCodIndic = txCodIndic.Text
        ' The quotation form reads the code and name from these globals and is shown modally, so
        ' the lines below run only after it closes.
        F_ratNomeIndic = txNomeIndic.Text

        MousePointer = VBRUN.MousePointerConstants.vbHourglass

        f77Cotacao.Show(1, Nothing)

        ' An empty F_DataCotacao means no quotation was chosen, so the fields are cleared.
        If F_DataCotacao <> "" Then

            txeDataCotac.Text = Format6(F_DataCotacao, "dd/mm/yyyy")
            txValorCotac.Text = Format6(F_ValorCotacao, "#,###,##0.00")
            txMultiplCotac.Text = Format6(F_MultCotacao, "#,###,##0.00")
            txDivisCotac.Text = Format6(F_DivCotacao, "#,###,##0.00")

        Else

            txeDataCotac.Text = ""
            txValorCotac.Text = ""
            txMultiplCotac.Text = ""
            txDivisCotac.Text = ""

        End If

        MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub cmdFolhaResumo_Click() Handles cmdFolhaResumo.Click
        Dim fRetorno As Short
        Dim mLinha As Short
        ' FUNCIONALIDADE: verificar se foi selecionada apenas uma folha
        On Error GoTo L1

        Dim iCont As Short
        Dim LinFolha As Short

        iCont = 0
        ' First pass counts rows whose column-2 picture is the same object as picOk.Picture.
        For LinFolha = 1 To grCot.Rows - 1
            grCot.Row = LinFolha
            grCot.Col = 2 ' coluna da seleção
            If grCot.CellPicture Is picOk.Picture Then
                iCont = iCont + 1
            End If
        Next LinFolha

        ' Arrays sized to the count, with index 0 unused, as in the second pass.
        ReDim vtCodFolha(iCont)
        ReDim vtDtInicVigencia(iCont)
        ReDim vtDtFimVigencia(iCont)

        ' FUNCIONALIDADE: preencher o codigo completo e convertido, da folha selecionada
        ReDim vtTpFol(iCont)
        ReDim vtCaracFolha(iCont)

        iCont = 0
        For LinFolha = 1 To grCot.Rows - 1
            grCot.Row = LinFolha
            grCot.Col = 2 ' coluna da seleção
            If grCot.CellPicture Is picOk.Picture Then
                iCont = iCont + 1

                grCot.Col = 0
                mLinha = InStr(grCot.Text, ".")
                ' Rebuilds the sheet code by dropping the dot: text before it plus the last two
                ' characters, e.g. "01.02" becomes "0102".
                vtCodFolha(iCont) = VB.Left(grCot.Text, mLinha - 1) & VB.Right(grCot.Text, 2)

                grCot.Col = 3
                vtDtInicVigencia(iCont) = grCot.Text

                grCot.Col = 4
                vtDtFimVigencia(iCont) = grCot.Text

                grCot.Col = 5
                Dim iTipoFolh As Short
                iTipoFolh = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(iCont)))
                vtTpFol(iCont) = iTipoFolh
                vtCaracFolha(iCont) = CR_fCaracFolhaNum(grCot.Text, iTipoFolh)

                ' FUNCIONALIDADE: OBS. Usadas nas rotinas CALL
                RT_lCompetencia = llCompetencia
                RT_sTpFolha = vtCodFolha(iCont)
                RT_dDtIniVig = vtDtInicVigencia(iCont)
                RT_dDtFimVig = vtDtFimVigencia(iCont)
                RT_iFolhaComplem = vtCaracFolha(iCont)
                RT_iTipoFlCalc = vtTpFol(iCont)
                '---------------------------------------
                ' FUNCIONALIDADE: TITULO DO RELATORIO
                RT_sNomeFolha = oModObj.CR_fGetNomeFolha(P_EmpTpFolha, RT_sTpFolha)

            End If
        Next LinFolha

        ' Exactly one selected sheet is required: message 272 for several, 267 for none, otherwise
        ' the report form opens modeless.
        If iCont > 1 Then
            fRetorno = oErr.CR_Msg(272, vbOKOnly + vbCritical, "Crítica")
            Exit Sub
        ElseIf iCont = 0 Then
            fRetorno = oErr.CR_Msg(267, vbOKOnly + vbCritical, "Crítica")
            Exit Sub
        Else
            f77RateioPagResumoNvImp.Show(0, Nothing)
        End If

L0:
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

L1:
        ' The error is shown, then L0 restores the mouse pointer.
        Dim iRet As Short
        ' ERRO
        iRet = oErr.CR_ExibeErros(Err.Number, Err.Description, vbOKOnly Or vbCritical, "Folha de Pagamento/Resumo - Rateio", 0)

        Resume L0

    End Sub

End Class
