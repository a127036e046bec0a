' Reads payroll-side data through HSIS.BDConexao for a payables integration form: history
' descriptions, situation labels, financial-sheet headers, branch selections, lotação transfers
' and cost-center links. Most functions build SQL into the shared Sql string and return results
' through form-level fields such as sTipoSalario, sCodLotacGer, iNroFilialGer and sCodCCustoGer.
' The verification functions return 0, 1 or -1, where -1 marks a failure reported through
' oErr.CR_TrataErros or a message box. sBuscaFolhas must fill vtCodEspecie before it calls
' fVerifVincFolha, because that query is built from the array. It then lists in grCot each payroll
' sheet in the competence range that is linked to a ticked payment species.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VBLibrary
Partial Friend Class f77GeraIntegracaoCPagarNew
	Inherits VBLibrary.VB6Form

#Region "Código gerado pelo Windows Form Designer"

#End Region

	''' <summary>
	''' Returns the history text followed by the competence from lsDtCompet, which is read as
	''' YYYYMM, so a value shaped YYYYMM is shown as MM/YYYY after two spaces. Returns "" when no
	''' row matches or any error occurs.
	''' </summary>
	Private Function fGetDescrHist(ByRef pCodEmpresa As String, ByRef pCodHist As Object) As String

		On Error GoTo Erro

		Dim SqlStr As String
		Dim dset As Recordset

		' When P_EmpPlnContbl is "000", the shared code "000" is used as the company instead of
		' pCodEmpresa. pCodHist is concatenated without quotes, so it must be numeric.
		SqlStr = "SELECT * FROM HISTORICO_CONTABIL " & "WHERE hisCodEmpresa = '" & Replace(If(P_EmpPlnContbl = "000", P_EmpPlnContbl, pCodEmpresa), "'", "''") & "' and hisCodHistorico = " & pCodHist
		dset = HSIS.BDConexao.Execute(SqlStr)
		If dset.EOF Then
			fGetDescrHist = ""
		Else
			fGetDescrHist = dset.Fields("hisDenominacao").Value & "  " & Strings.Right(lsDtCompet, 2) & "/" & Strings.Left(lsDtCompet, 4)
		End If

Saida:
		' Saida runs on both the success path and the error path. If Execute failed, dset is still
		' Nothing and is not closed.
		If Not dset Is Nothing Then dset.Close()
		dset = Nothing
		SqlStr = ""
		Exit Function

Erro:
		fGetDescrHist = ""
		Resume Saida
	End Function

	''' <summary>
	''' Maps a two-digit situation code to its label. Any other text, including an unpadded "1",
	''' gives "".
	''' </summary>
	Private Function fGetNomeUltSit(ByVal pCodUltSit As String) As Object

		Select Case pCodUltSit
			Case "01" : fGetNomeUltSit = "Ativo"
			Case "02" : fGetNomeUltSit = "Férias"
			Case "03" : fGetNomeUltSit = "Demitido"
			Case "04" : fGetNomeUltSit = "Afast. Serv. Militar"
			Case "05" : fGetNomeUltSit = "Afast. Aux. Doença"
			Case "06" : fGetNomeUltSit = "Afast. Acid. Trabalho"
			Case "07" : fGetNomeUltSit = "Afast. Aux. Maternidade"
			Case "08" : fGetNomeUltSit = "Afast. Licença s/Remuneração"
			Case "09" : fGetNomeUltSit = "Afast. Licença c/Remuneração"
			Case "10" : fGetNomeUltSit = "Atestado Médico"
			Case "11" : fGetNomeUltSit = "Atest. Médico Ac. Trabalho"
			Case "12" : fGetNomeUltSit = "Licença Remunerada Férias"
			Case Else : fGetNomeUltSit = ""
		End Select

	End Function

	'**********************************************************************************
	'   TRATAMENTO DE FICHA FINANCEIRA
	'**********************************************************************************

	Private Function fPsqFF(ByVal pCodPessoa As Integer, ByRef pCodEmpresa As String) As Short

		' Fills the five shared fields from the person's financial-sheet header for every
		' competence in vtCompetencia. It takes the row with the latest validity start, then the
		' latest payment date. The fields are cleared first so they stay "" when no row matches.
		' Returns 0, or -1 after an unhandled error.
		On Error GoTo Erro

		sTipoSalario = ""
		sCodRecebimento = ""
		sTipoPessoa = ""
		sCodMaoObra = ""
		sCodTime = ""

		Sql = "SELECT fihTipoSalario, fihCodRecebimento, fihCodMaoObra, fihTipoPessoa, fihCodTime"
		Sql = Sql & " FROM FICHAFINANC_HEADER"
		Sql = Sql & " WHERE fihCodPessoa = " & pCodPessoa

		Dim i As Short
		' vtCompetencia is read from index 1. With two entries A and B, the clause becomes "AND
		' (fihDataCompet = A OR fihDataCompet = B)". At least one entry is needed so the
		' parenthesis opened here matches the one closed after the loop.
		For i = 1 To VB6ArrayMethods.UBound6(vtCompetencia, 1)
			If i = 1 Then
				Sql = Sql & " AND (fihDataCompet = " & vtCompetencia(i)
			Else
				Sql = Sql & " OR fihDataCompet = " & vtCompetencia(i)
			End If
		Next
		Sql = Sql & ")"

		Sql = Sql & " AND fihCodEmpresa='" & Replace(pCodEmpresa, "'", "''") & "'"

		Sql = Sql & " ORDER BY fihDtInicVigencia DESC, fihDataPagto DESC"

		Dim dset As Recordset
		dset = HSIS.BDConexao.Execute(Sql)
		If Not dset.EOF Then
			sTipoSalario = dset.Fields("fihTipoSalario").Value
			sCodRecebimento = dset.Fields("fihCodRecebimento").Value
			sTipoPessoa = dset.Fields("fihTipoPessoa").Value
			sCodMaoObra = dset.Fields("fihCodMaoObra").Value
			' Prefixing "" turns a Null time code into an empty string. The other four columns are
			' assigned directly.
			sCodTime = "" & dset.Fields("fihCodTime").Value
		End If

		fPsqFF = 0

Saida:  If Not dset Is Nothing Then dset.Close()
		dset = Nothing
		Exit Function

Erro:
		Dim iErr As Short
		' A handler result of 5 continues after the failing statement. Any other result returns -1
		' through Saida.
		iErr = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Pesquisa Ficha Financeira")
		Select Case iErr
			Case (5)
				Resume Next
		End Select
		fPsqFF = -1
		Resume Saida
		Exit Function

	End Function

	''' <summary>
	''' Rebuilds vFilial with the branch numbers selected in lstFilial at indexes 1..n, leaving
	''' index 0 unused. With no selection only index 0 remains. Each item's text must start with the
	''' number and a "-", so "12-..." gives 12. No return value is assigned.
	''' </summary>
	Private Function fSelFilial() As Object

		Dim IFI As Short
		Dim iQtdFILIAL As Short

		iQtdFILIAL = 0
		ReDim Preserve vFilial(iQtdFILIAL)

		If lstFilial.SelCount > 0 Then
			For IFI = 0 To lstFilial.ListCount - 1
				If lstFilial.get_Selected(IFI) Then

					iQtdFILIAL = iQtdFILIAL + 1

					ReDim Preserve vFilial(iQtdFILIAL)
					vFilial(iQtdFILIAL) = CShort(Mid(lstFilial.get_List(IFI), 1, InStr(lstFilial.get_List(IFI), "-") - 1))
				End If
			Next
		End If

	End Function

	''' <summary>
	''' Compares the person's header at compet_ant with the current row of the form's recordset
	''' Me.dset. Returns 1 only for the same company and a different branch, and then sets
	''' iNroFilialGer, sCodLotacGer and sCodCCustoGer from that earlier header. Returns 0 when there
	''' is no header, the branch is the same or the company differs. Returns -1 when the lotação has
	''' no cost center or an error occurs.
	''' </summary>
	Private Function fVerifFFTransf() As Short

		On Error GoTo Erro

		Dim empfiltrada As String

		empfiltrada = ""

		iNroFilialGer = 0
		sCodLotacGer = ""
		sCodCCustoGer = ""

		Sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao"
		Sql = Sql & " FROM FICHAFINANC_HEADER"
		Sql = Sql & " WHERE fihCodPessoa = " & lCodPessoaPsq

		Sql = Sql & " AND fihDataCompet = " & compet_ant

		Sql = Sql & " ORDER BY fihDtInicVigencia DESC,fihDataPagto DESC"

		Dim dset As Recordset
		dset = HSIS.BDConexao.Execute(Sql)
		' Only the first row is used, which is the most recent by validity start and payment date.
		If dset.EOF Then
			fVerifFFTransf = 0
		ElseIf dset.Fields("fihCodEmpresa").Value = Me.dset.Fields("rtlCodEmpresa").Value And dset.Fields("fihNroFilial").Value = Me.dset.Fields("rtlNroFilial").Value Then
			fVerifFFTransf = 0
		ElseIf dset.Fields("fihCodEmpresa").Value <> Me.dset.Fields("rtlCodEmpresa").Value Then
			fVerifFFTransf = 0
		Else
			empfiltrada = dset.Fields("fihCodEmpresa").Value
			iNroFilialGer = dset.Fields("fihNroFilial").Value
			sCodLotacGer = dset.Fields("fihCodLotacao").Value

			Sql = "SELECT * FROM MAPA_CUSTO"

			' When P_EmpLotac is "000", the cost map is read under the shared code instead of the
			' header's company.
			If P_EmpLotac = "000" Then
				Sql = Sql & " WHERE mapCodEmpresa = '" & P_EmpLotac & "'"
			Else
				Sql = Sql & " WHERE mapCodEmpresa = '" & Replace(empfiltrada, "'", "''") & "'"
			End If


			Sql = Sql & " AND mapCodLotacao = '" & Replace(sCodLotacGer, "'", "''") & "'"

			' The same local variable is reused for the second query, so Saida closes whichever
			' recordset was opened last.
			dset.Close()
			dset = Nothing
			dset = HSIS.BDConexao.Execute(Sql)
			If Not dset.EOF Then
				sCodCCustoGer = dset.Fields("mapCodCentroCusto").Value
			Else
				VB6Methods.MsgBox6("Lotação sem centro de custo vinculado! - Lot.: " & sCodLotacGer, MsgBoxStyle.Critical, "VerifFichaTransf")
				fVerifFFTransf = -1
				GoTo Saida
			End If
			fVerifFFTransf = 1
		End If

Saida:
		If Not dset Is Nothing Then dset.Close()
		dset = Nothing
		Exit Function

Erro:
		Dim i As Short
		i = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. Transf. Ficha Financeira")
		Select Case i
			Case (5)
				Resume Next
		End Select
		fVerifFFTransf = -1
		Resume Saida
	End Function

	''' <summary>
	''' Reports a transfer when HIST_LOTACAO has an entry for lCodPessoaPsq at pCodEmpresa and
	''' iFilialPsq between dtInicio and dtFim, and the contract began on or before dtInicio. It then
	''' takes the latest earlier entry as the previous lotação and branch and returns 1. Unlike
	''' fVerifFFTransf, a missing cost-center map row here leaves sCodCCustoGer as "" instead of
	''' returning -1.
	''' </summary>
	Private Function fVerifTransf(ByRef pCodEmpresa As String) As Short

		On Error GoTo Erro

		Dim dset As Recordset

		sCodLotacGer = ""
		sCodCCustoGer = ""
		iNroFilialGer = 0

		Sql = "SELECT PESSOA_FUNC.pfuDtInicioContrato, HIST_LOTACAO.*"
		Sql = Sql & " FROM PESSOA_FUNC, HIST_LOTACAO"
		Sql = Sql & " WHERE pfuCodPessoa=" & lCodPessoaPsq
		Sql = Sql & " AND pfuCodPessoa = hltCodPessoa"
		Sql = Sql & " AND hltCodEmpresa ='" & Replace(pCodEmpresa, "'", "''") & "'"
		Sql = Sql & " AND hltNroFilial = " & iFilialPsq
		Sql = Sql & " AND hltDataEntrada <= " & oLib.CR_FormatData(dtFim, HSIS.BDClasse)
		Sql = Sql & " AND hltDataEntrada >= " & oLib.CR_FormatData(dtInicio, HSIS.BDClasse)

		dset = HSIS.BDConexao.Execute(Sql)
		If dset.EOF Then
			fVerifTransf = 0
		ElseIf VB6Methods.Format6(dset.Fields("pfuDtInicioContrato").Value, "yyyy/mm/dd", 0, 0) > VB6Methods.Format6(dtInicio, "yyyy/mm/dd", 0, 0) Then
			fVerifTransf = 0
		Else
			Sql = "SELECT * FROM HIST_LOTACAO"
			Sql = Sql & " WHERE hltCodPessoa=" & lCodPessoaPsq
			Sql = Sql & " AND hltCodEmpresa ='" & Replace(pCodEmpresa, "'", "''") & "'"
			' The previous entry can belong to any branch of the company. Descending order makes
			' the first row the one in force just before dtInicio.
			Sql = Sql & " AND hltDataEntrada < " & oLib.CR_FormatData(dtInicio, HSIS.BDClasse)
			Sql = Sql & " ORDER BY hltDataEntrada DESC"

			dset.Close()
			dset = Nothing
			dset = HSIS.BDConexao.Execute(Sql)
			If dset.EOF Then
				fVerifTransf = 0
			Else
				sCodLotacGer = dset.Fields("hltCodLotacao").Value
				iNroFilialGer = dset.Fields("hltNroFilial").Value

				Sql = "SELECT * FROM MAPA_CUSTO"
				Sql = Sql & " WHERE mapCodEmpresa = '" & Replace(If(P_EmpLotac = "000", P_EmpLotac, pCodEmpresa), "'", "''") & "'"
				Sql = Sql & " AND mapCodLotacao = '" & Replace(sCodLotacGer, "'", "''") & "'"

				dset.Close()
				dset = Nothing
				dset = HSIS.BDConexao.Execute(Sql)
				If Not dset.EOF Then
					sCodCCustoGer = dset.Fields("mapCodCentroCusto").Value
				End If
				fVerifTransf = 1
			End If
		End If

Saida:
		If Not dset Is Nothing Then dset.Close()
		dset = Nothing
		Exit Function

Erro:
		Dim i As Short
		i = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. Transf. Lotação")
		Select Case i
			' A handler result of 4 retries the failing statement and 5 continues after it. Other
			' results return -1.
			Case (4)
				Resume
			Case (5)
				Resume Next
		End Select
		fVerifTransf = -1
		Resume Saida
	End Function

	''' <summary>
	''' Returns 0 when sheet pCodFolha is linked to at least one species in vtCodEspecie, 1 when it
	''' has no link, and -1 on error. 0 is the positive case, and sBuscaFolhas lists only sheets
	''' that return 0.
	''' </summary>
	Private Function fVerifVincFolha(ByVal pCodFolha As String) As Short

		On Error GoTo Erro

		Dim dset As Recordset
		Dim Sql As String
		Dim i As Short

		Sql = "SELECT CodEspecie FROM FIN_ESPECIE_PAGTO_FOLHA WHERE CodFolha='" & Replace(pCodFolha, "'", "''") & "'"
		' Species are read from index 1. sBuscaFolhas skips this call when no species is ticked,
		' which keeps the opened parenthesis closed.
		For i = 1 To VB6ArrayMethods.UBound6(vtCodEspecie, 1)
			If i = 1 Then
				Sql = Sql & " AND (CodEspecie = '" & Replace(vtCodEspecie(i), "'", "''") & "'"
			Else
				Sql = Sql & " OR CodEspecie = '" & Replace(vtCodEspecie(i), "'", "''") & "'"
			End If
		Next
		Sql = Sql & ")"

		dset = HSIS.BDConexao.Execute(Sql)
		If dset.EOF Then
			fVerifVincFolha = 1
		Else
			fVerifVincFolha = 0
		End If

Saida:
		If Not dset Is Nothing Then dset.Close()
		dset = Nothing
		Sql = ""
		Exit Function

Erro:
		Dim iErr As Short
		iErr = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. Vinc. Folha x Espécie")
		Select Case iErr
			Case (4)
				Resume
			Case (5)
				Resume Next
		End Select
		fVerifVincFolha = -1
		Resume Saida
		Resume

	End Function

	''' <summary>
	''' Returns 1 when every lotação of the company has a MAPA_CUSTO row and 0 when any lacks one.
	''' When P_EmpLotac is "000", the shared code is used for both tables.
	''' </summary>
	Private Function fVerVincLot(ByRef pCodEmpresa As String) As Short

		On Error GoTo Erro

		Dim dset As Recordset
		Dim Sql As String

		Sql = "SELECT lotCodLotacao FROM LOTACAO WHERE lotCodEmpresa='" & Replace(If(P_EmpLotac = "000", P_EmpLotac, pCodEmpresa), "'", "''") & "'"
		Sql = Sql & " AND lotCodLotacao NOT IN (SELECT mapCodLotacao"
		Sql = Sql & " FROM MAPA_CUSTO WHERE mapCodEmpresa='" & Replace(If(P_EmpLotac = "000", P_EmpLotac, pCodEmpresa), "'", "''") & "')"

		dset = HSIS.BDConexao.Execute(Sql)
		If dset.EOF Then
			fVerVincLot = 1
		Else
			fVerVincLot = 0
		End If

Saida:
		If Not dset Is Nothing Then dset.Close()
		dset = Nothing
		Sql = ""
		Exit Function

Erro:
		Dim i As Short
		i = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. vinc. Lotação x CCusto")
		Select Case i
			Case (4)
				Resume
			Case (5)
				Resume Next
		End Select
		fVerVincLot = -1
		Resume Saida
	End Function



    ''' <summary>
    ''' Validates both competence fields, collects the species ticked in grEspPg into vtCodEspecie,
    ''' then walks oParCalc's sheets in the range and adds the linked ones to grCot. FolhaAberta
    ''' ends up reflecting only the last sheet listed.
    ''' </summary>
    Private Sub sBuscaFolhas()

        On Error GoTo Erro

        Dim IjcGer, ifcGer, iFolha, iRow As Short

        Dim llCompetIni As Integer
        Dim llCompetFim As Integer

        'locaiza Competências Inicial e Final
        '-------------------------------------------------------------
        FolhaAberta = False
        If oLib.CR_fValidaCompetencia((txeCompet.FormattedText)) = CRLib80.crEnumValCompetencia.crCompetInv Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompet.SetFocus()
            Exit Sub
        End If
        If oLib.CR_fValidaCompetencia((txeCompetF.FormattedText)) = CRLib80.crEnumValCompetencia.crCompetInv Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompetF.SetFocus()
            Exit Sub
        End If
        ' The formatted text is read as year at positions 1-4 and month at 6-7, then joined into a
        ' YYYYMM integer for the range.
        llCompetIni = Val(Mid(txeCompet.FormattedText, 1, 4) & Mid(txeCompet.FormattedText, 6, 2))
        llCompetFim = Val(Mid(txeCompetF.FormattedText, 1, 4) & Mid(txeCompetF.FormattedText, 6, 2))
        '-------------------------------------------------------------

        MousePointer = VBRUN.MousePointerConstants.vbHourglass

        grCot.Rows = 1
        ' Presizes the grid to the rows that fit its height at 235 per row. Rows are added later
        ' as needed.
        grCot.Rows = grCot.Height / 235

        'contar quantas especies de pagto. foram selecionadas
        '-------------------------------------------------------------
        ifcGer = 0
        ' The first pass counts rows whose column 2 holds the same picture object as picOk, to
        ' size vtCodEspecie. The second pass copies column 0 of those rows from index 1.
        For IjcGer = 1 To grEspPg.Rows - 1
            grEspPg.Row = IjcGer
            grEspPg.Col = 2
            If grEspPg.CellPicture Is picOk.Picture Then
                ifcGer = ifcGer + 1
            End If
        Next IjcGer
        ReDim vtCodEspecie(ifcGer)
        '------------------------------------------------------------

        'montar vetor de códigos de espécie de pagto. selecionados
        '------------------------------------------------------------------
        ifcGer = 0
        For IjcGer = 1 To grEspPg.Rows - 1
            grEspPg.Row = IjcGer
            grEspPg.Col = 2
            If grEspPg.CellPicture Is picOk.Picture Then
                ifcGer = ifcGer + 1
                grEspPg.Col = 0
                vtCodEspecie(ifcGer) = grEspPg.Text
            End If
        Next IjcGer
        ' With no species ticked, the grid stays cleared, and the jump skips the "<tabela vazia>"
        ' marker.
        If ifcGer = 0 Then GoTo Saida
        '------------------------------------------------------------------


        'montar grid com as "folhas em aberto"
        '----------------------------------------------------------------------
        With oParCalc
            .CodEmpresa = HSIS.CodEmpresa
            .DataCompetencia = llCompetencia
            .ValidFolha = 0
            .CompetInicial = llCompetIni
            .CompetFinal = llCompetFim
            .IntervCompet = 1
            .MontaSet()

            iRow = 1
            ' A Retorno of 0 means a sheet is current. LeProximo must run for every sheet, linked
            ' or not, or the loop never ends.
            While .Retorno = 0 '' crOK

                'Verifica se tem vinculo com espécie de pagto.
                If fVerifVincFolha(.CodFolha) = 0 Then

                    grCot.Row = iRow
                    grCot.Col = 0
                    grCot.ColAlignment(0) = 5
                    ' The mask pads the code to four digits and inserts a dot, so 102 is shown as
                    ' "01.02".
                    grCot.Text = VB6Methods.Format6(.CodFolha, "0#\.0#", 0, 0)
                    grCot.Col = 1
                    grCot.Text = oModObj.CR_fGetNomeFolha(P_EmpTpFolha, .CodFolha)
                    iFolha = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, .CodFolha)
                    grCot.Col = 2
                    grCot.ColAlignment(2) = 2
                    grCot.CellPicture = picOk.Picture
                    grCot.Col = 3
                    grCot.ColAlignment(3) = 4
                    ' The mask splits a YYYYMM competence into YYYY/MM.
                    grCot.Text = VB6Methods.Format6(.DataCompetencia, "000#\/0#", 0, 0)
                    grCot.Col = 4
                    grCot.ColAlignment(4) = 5
                    grCot.Text = VB6Methods.Format6(.DtInicVigencia, "dd/mm/yyyy", 0, 0)
                    grCot.Col = 5
                    grCot.ColAlignment(5) = 5
                    grCot.Text = VB6Methods.Format6(.DtFimVigencia, "dd/mm/yyyy", 0, 0)

                    grCot.Col = 6
                    grCot.ColAlignment(6) = 5
                    grCot.Text = CR_fCaracFolhaLit((.CaracFolha), iFolha)

                    ' A leading "1" in Reserva marks a complete sheet. Each listed sheet
                    ' overwrites FolhaAberta.
                    If Strings.Left(.Reserva, 1) = "1" Then 'Completo
                        FolhaAberta = False
                    Else
                        FolhaAberta = True
                    End If

                    iRow = iRow + 1
                    ' When the next row would pass the last grid row, one row is added so the
                    ' following sheet has space.
                    If iRow > (grCot.Rows - 1) Then grCot.Rows = iRow + 1
                End If
                .LeProximo()
            End While
        End With
        'montar grid com as "folhas em aberto"
        '---------------------------------------------------------------------------

        If iRow = 1 Then 'cursor vazio...
            grCot.Row = 1
            grCot.Col = 1
            grCot.Text = "<tabela vazia>"
        End If

Saida:  'saida da rotina...
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Erro:
        ' The handler's result is ignored here. Every error exits through Saida, which restores
        ' the cursor.
        oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Busca Folhas")
        Resume Saida
        Resume

    End Sub
End Class
