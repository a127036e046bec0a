Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class f77GeraIntegracaoCPagar
	Inherits VBLibrary.VB6Form
	
	''' <summary>
	''' Species rows of phase 2 in cmdGeraCtbl_Click, read from FIN_ESPECIE_PAGTO for company "000"
	''' and ordered by CodEspecie. Each species row yields at most one title header.
	''' </summary>
	Dim dsetEP As ADODB.Recordset
	''' <summary>
	''' Sums of this run's work lines for one account of one species, grouped by the account's
	''' scope. Each row whose sum is not zero becomes one detail line of the species' title.
	''' </summary>
	Dim dsettrb As ADODB.Recordset
    ''' <summary>
    ''' Passed as DataCompetencia to oParCalc by sBuscaFolhas. The sheet range itself comes from the
    ''' two competence fields.
    ''' </summary>
    Dim llCompetencia As Integer
    Dim llCompetenciaF As Integer
    ''' <summary>
    ''' vtCodFolha to vtCaracFolha are parallel arrays filled by cmdGeraCtbl_Click from each checked
    ''' row of grCot, starting at index 1. The same index describes the same sheet in all six
    ''' arrays. Index 0 is left empty, so UBound equals the number of selected sheets.
    ''' </summary>
    Dim vtCodFolha() As String
    Dim vtCompetencia() As Integer
    ''' <summary>
    ''' Holds the grid text in dd/mm/yyyy form. Phase 1 turns it into a database literal with
    ''' CR_FormatData.
    ''' </summary>
    Dim vtDtInicVigencia() As Object
    Dim vtDtFimVigencia() As Object
    ''' <summary>
    ''' A sheet of type 2 is matched in phase 1 without its validity dates. Every other type must
    ''' also match both validity dates.
    ''' </summary>
    Dim vtTpFol() As Short
    ''' <summary>
    ''' The numeric characteristic, turned back from the grid's literal by CR_fCaracFolhaNum using
    ''' the sheet's type.
    ''' </summary>
    Dim vtCaracFolha() As Short
    'Solicita os dados para integracao
    Dim dtInicio, dtFim As Object
    ''' <summary>
    ''' Set from rtlNroFilial for each work line that phase 1 builds. fBuscaCalendario reads it when
    ''' the subgroup row uses a calendar.
    ''' </summary>
    Dim iFilialPsq As Short 'Para pesquisar os codigos e numeros internos
    ''' <summary>
    ''' sTipoSalario, sCodRecebimento, sTipoPessoa, sCodMaoObra and sCodTime are copied unchanged
    ''' into every work line saved in phase 1. Phase 2 filters accounts on the matching ctt columns
    ''' and groups some scopes by cttCodMaoObra and cttCodTime, so these values decide which account
    ''' and line a value reaches.
    ''' </summary>
    Dim sTipoSalario As Object
    Dim sCodRecebimento As Object
    Dim sTipoPessoa As Object
    Dim sCodMaoObra As Object
    Dim sCodTime As Object

    ''' <summary>
    ''' Copy of vrTpPlano taken when the run starts. The phase 2 account query requires the species'
    ''' CodPlanoContas to equal this plan, so a species of another plan gives no lines.
    ''' </summary>
    Dim vrTpPlanoUtl As Object
    Dim vtCodEspecia() As String

    Dim iPlanoPermanente As Short
    ''' <summary>
    ''' Set by sBuscaFolhas from the last sheet it lists.
    ''' </summary>
    Dim FolhaAberta As Boolean
    ''' <summary>
    ''' datai and dataf bound rtlDataPagto in phase 1. They hold either the typed date range or,
    ''' when that range is blank, the first and last day of the competence month.
    ''' </summary>
    Dim datai As Object
    Dim dataf As Object
    ''' <summary>
    ''' Together with HoraChave this is the run key. It stamps every work line, detail line and
    ''' header of the run, and phase 2 and the undo find the run's rows by it. It is also the
    ''' emission date, and it is the title date when a subgroup row's date option is 2.
    ''' </summary>
    Dim DataChave As Date
    'Parametros para controle de execução do pcalc-----------------------INICIO
    Dim vtCodEspecieProc() As String
    '---------------------------------------------------------------------FIM

    Dim NroSeqTitulo As Integer
    Dim NroSeqTituloOriginal As Integer

    ''' <summary>
    ''' Filled by fSelFilial from index 1. Index 0 is not a branch.
    ''' </summary>
    Dim vFilial() As Short
    Dim vEmpresa() As String

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Option 0 selects payroll rows that were never integrated (finProcMovIntFin null or 0).
    ''' Option 1 selects rows already integrated. With neither chosen, the integration status is not
    ''' filtered.
    ''' </summary>
    Public opRegAlvo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)

    ''' <summary>
    ''' Sets finProcMovIntFin to pMarca on each payroll detail row of pFolhas (read with the run's
    ''' FROM and WHERE) that was not integrated when read: phase 3 marks them 1, the undo after an
    ''' error sets them back to 0. A row that an earlier run integrated keeps its mark.
    ''' </summary>
    Private Sub sMarcaFolhas(ByVal pFolhas As ADODB.Recordset, ByVal pMarca As Short)
        Dim sSql As String
        Dim rs As ADODB.Recordset
        Dim cmd As ADODB.Command

        ' The WHERE lists every key column of the detail row that was read, so each execution
        ' updates only that row. Every value, including the mark, is sent as text.
        sSql = "UPDATE FICHAFINANC_DETALHE SET finProcMovIntFin = ? " & _
                "WHERE finCodPessoa = ? AND finTipoFolha = ? AND finTipoFolhaSecund = ? " & _
                "AND finDataCompet = ? AND finDtInicVigencia = ? AND finCaracFolha = ? AND finCodigoRubrica = ?"
        ' rs is the caller's recordset, not a copy. The loop leaves it at EOF.
        rs = pFolhas
        Do While Not rs.EOF
            ' A new command is built for each row because parameters are appended. Reusing one
            ' command would add a second set of eight parameters on the next row.
            cmd = New ADODB.Command
            cmd.ActiveConnection = HSIS.BDConexao
            cmd.CommandText = sSql
            cmd.Parameters.Append(cmd.CreateParameter("pMarca", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, pMarca))
            cmd.Parameters.Append(cmd.CreateParameter("pCodPessoa", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, rs.Fields("finCodPessoa").Value))
            cmd.Parameters.Append(cmd.CreateParameter("pTipoFolha", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, rs.Fields("finTipoFolha").Value))
            cmd.Parameters.Append(cmd.CreateParameter("pTipoFolhaSecund", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, rs.Fields("finTipoFolhaSecund").Value))
            cmd.Parameters.Append(cmd.CreateParameter("pDataCompet", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, rs.Fields("finDataCompet").Value))
            ' The validity date is sent as yyyy-MM-dd text, so 1 March 2024 becomes "2024-03-01".
            cmd.Parameters.Append(cmd.CreateParameter("pDtInicVigencia", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Format(rs.Fields("finDtInicVigencia").Value, "yyyy-MM-dd")))
            cmd.Parameters.Append(cmd.CreateParameter("pCaracFolha", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, rs.Fields("finCaracFolha").Value))
            cmd.Parameters.Append(cmd.CreateParameter("pCodigoRubrica", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, rs.Fields("finCodigoRubrica").Value))
            ' The test uses the value as it was read, before this loop changed anything. A null
            ' mark becomes "" and Val gives 0, so a never-integrated row is updated. With option 1
            ' every row reads 1, so neither marking nor the undo changes it.
            If Val("" & rs.Fields("finProcMovIntFin").Value) <> 1 Then cmd.Execute()
            rs.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Phase 2 calls this for each detail line. For scopes 25 and 26 it receives a numeric history
    ''' code, which is converted to text because Option Strict is Off. The history is looked up in
    ''' the chart-of-accounts company P_EmpPlnContbl.
    ''' </summary>
    Private Function fGetDescrHist(ByVal pCodHist As String) As String
        Dim sSql As String
        Dim PrdHist As ADODB.Recordset
        Dim cmdHist As ADODB.Command
        On Error GoTo Erro

        sSql = ""
        sSql = "SELECT * FROM HISTORICO_CONTABIL " & _
                "WHERE hisCodEmpresa = ? " & _
                              "and hisCodHistorico = ?"
        cmdHist = New ADODB.Command
        cmdHist.ActiveConnection = HSIS.BDConexao
        cmdHist.CommandText = sSql
        cmdHist.Parameters.Append(cmdHist.CreateParameter("pEmpresa", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, P_EmpPlnContbl))
        cmdHist.Parameters.Append(cmdHist.CreateParameter("pHistorico", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, pCodHist))
        PrdHist = cmdHist.Execute()

        ' An unknown history code, or any error, yields an empty description rather than stopping
        ' the caller.
        If PrdHist.EOF Then
            fGetDescrHist = ""
        Else
            ' Appends the competence as MM/YYYY, so lsDtCompet "202403" gives "<description>
            ' 03/2024". lsDtCompet must start with the year and end with the month.
            fGetDescrHist = PrdHist.Fields("hisDenominacao").Value & "  " & _
                                       VB.Right(lsDtCompet, 2) & _
                                       "/" & VB.Left(lsDtCompet, 4)
        End If

Sair:
        ' PrdHist is still Nothing when the error came before Execute, so the close is guarded.
        If Not PrdHist Is Nothing Then
            PrdHist.Close()
        End If
        PrdHist = Nothing
        sSql = ""
        Exit Function
Erro:
        fGetDescrHist = ""
        Resume Sair
    End Function

    ''' <summary>
    ''' Rebuilds vFilial from the branches selected in lstFilial. Phase 1 adds one rtlNroFilial
    ''' condition per entry from index 1, so with nothing selected no branch filter is applied and
    ''' every branch is included.
    ''' </summary>
    Private Function fSelFilial()
        Dim i, j As Short

        i = 0
        ' Index 0 is kept as an unused slot and selected branches start at index 1, so with no
        ' selection vFilial has the single element 0.
        ReDim Preserve vFilial(i)
        If lstFilial.SelCount > 0 Then
            For j = 0 To lstFilial.ListCount - 1
                If lstFilial.Selected(j) = True Then
                    i = i + 1
                    ReDim Preserve vFilial(i)
                    ' Each list item reads "company - branch - name". The number between the first
                    ' two "-" is taken, so "001 - 12 - Matriz" gives 12.
                    vFilial(i) = CShort(Split(lstFilial.List(j), "-")(1))
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Codes must be two-digit, zero-padded text: "1" does not match "01". Any unknown code returns
    ''' an empty string.
    ''' </summary>
    Private Function fGetNomeUltSit(ByVal pCodUltSit As String) As Object
        ' Phase 2 passes the first two characters of CR_fGetUltSitPessoa, so a situation stored as
        ' "05..." shows as "Afast. Aux. Doença".
        fGetNomeUltSit = ""
        Select Case pCodUltSit
            Case "01"
                fGetNomeUltSit = "Ativo"
            Case "02"
                fGetNomeUltSit = "Férias"
            Case "03"
                fGetNomeUltSit = "Demitido"
            Case "04"
                fGetNomeUltSit = "Afast. Serv. Militar"
            Case "05"
                fGetNomeUltSit = "Afast. Aux. Doença"
            Case "06"
                fGetNomeUltSit = "Afast. Acid. Trabalho"
            Case "07"
                fGetNomeUltSit = "Afast. Aux. Maternidade"
            Case "08"
                fGetNomeUltSit = "Afast. Licença s/Remuneração"
            Case "09"
                fGetNomeUltSit = "Afast. Licença c/Remuneração"
            Case "10"
                fGetNomeUltSit = "Atestado Médico"
            Case "11"
                fGetNomeUltSit = "Atest. Médico Ac. Trabalho"
            Case "12"
                fGetNomeUltSit = "Licença Remunerada Férias"
            Case Else
                fGetNomeUltSit = ""
        End Select
    End Function

    ''' <summary>
    ''' Lists in grCot the company's sheets for each month from the first to the last competence
    ''' field. Every listed sheet is marked selected with picOk's picture, and cmdGeraCtbl_Click
    ''' later reads columns 0, 3, 4, 5 and 6 back into its sheet arrays. At least one payment
    ''' species must be checked in grEspPg, or the list stays empty.
    ''' </summary>
    Private Sub sBuscaFolhas()
        Dim vTpFol As Short
        Dim CPMax As Integer
        Dim j As Short
        Dim iLinhaSelecionada As Short
        Dim jCompetInicial As Integer
        Dim jCompetFinal As Integer

        On Error GoTo TrataErro

        ' Cleared first, so a failed check or an empty list leaves no open-month warning for
        ' cmdGeraCtbl_Click.
        FolhaAberta = False

        ' An invalid field shows message 535 and returns to the first tab before the grid is
        ' touched, so the previous list stays on screen.
        If oLib.CR_fValidaCompetencia(Me.txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crInvalida Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            Me.txeCompet.SetFocus()
            Exit Sub
        End If

        If oLib.CR_fValidaCompetencia(Me.txeCompetF.FormattedText) = CRLib80.crEnumValCompetencia.crInvalida Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            Me.txeCompetF.SetFocus()
            Exit Sub
        End If

        ' Builds YYYYMM from the "yyyy/mm" field text, so "2024/03" gives 202403. Both fields were
        ' validated above, so Val receives digits only.
        jCompetInicial = Val(Mid(Me.txeCompet.FormattedText, 1, 4) & Mid(Me.txeCompet.FormattedText, 6, 2))
        jCompetFinal = Val(Mid(Me.txeCompetF.FormattedText, 1, 4) & Mid(Me.txeCompetF.FormattedText, 6, 2))

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        grCot.Rows = 1
        ' Setting Rows to 1 first drops the previous result. The grid is then sized to fill its
        ' visible height at 235 height units per row.
        grCot.Rows = Me.grCot.Height / 235

        ' Row 0 is the header, so checking runs from row 1 to the last row.
        CPMax = grEspPg.Rows - 1
        j = 0
        For iLinhaSelecionada = 1 To CPMax
            grEspPg.Row = iLinhaSelecionada
            grEspPg.Col = 2
            ' Selection is the column 2 picture being the same object as picOk.Picture, so a row
            ' counts only if its picture was assigned from picOk.
            If grEspPg.CellPicture Is Me.picOk.Picture Then
                j = j + 1
            End If
        Next iLinhaSelecionada

        ' The first pass only counts checked rows so the array can be sized once. Index 0 stays
        ' unused and codes fill from 1, so j ends equal to the number of checked types.
        ReDim vtCodEspecie(j)
        j = 0
        For iLinhaSelecionada = 1 To CPMax
            grEspPg.Row = iLinhaSelecionada
            grEspPg.Col = 2
            If grEspPg.CellPicture Is Me.picOk.Picture Then
                j = j + 1
                grEspPg.Col = 0
                vtCodEspecie(j) = grEspPg.Text
            End If
        Next iLinhaSelecionada

        ' With no payment type checked, the sheet query is skipped and the grid stays cleared,
        ' without the empty-table marker.
        If (j = 0) Then
            GoTo Sair
        End If

        ' MontaSet positions oParCalc on the first sheet of the range. The loop below then reads
        ' while Retorno is 0 and advances with LeProximo.
        With oParCalc
            .CodEmpresa = HSIS.CodEmpresa
            ' This takes the form's llCompetencia, not the start month parsed above; the range
            ' itself comes from CompetInicial and CompetFinal.
            .DataCompetencia = llCompetencia
            .ValidFolha = 0 '1 - usuario da estacao   0 - todas as folhas
            .CompetInicial = jCompetInicial
            .CompetFinal = jCompetFinal
            .IntervCompet = 1 'Gera mes a mes
            .MontaSet()
        End With

        iLinhaSelecionada = 1
        While oParCalc.Retorno = 0

            ' Sheets not linked to the company are skipped and use no grid row.
            If fVerifVincFolha(oParCalc.CodFolha) = 0 Then 'Verifica se a folha esta vinculada a empresa

                grCot.Row = iLinhaSelecionada
                grCot.Col = 0
                grCot.ColAlignment(0) = 5 'contabil
                ' The literal dot splits the code into two-digit groups, so 102 shows as 01.02.
                grCot.Text = VB6Methods.Format6(oParCalc.CodFolha, "0#\.0#", 0, 0)

                grCot.Col = 1
                ' The sheet type is read once and used both for the characteristic literal and by
                ' cmdGeraCtbl_Click, which turns that literal back into a number with the same
                ' type.
                grCot.Text = oModObj.CR_fGetNomeFolha(P_EmpTpFolha, oParCalc.CodFolha)
                vTpFol = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, oParCalc.CodFolha)

                grCot.Col = 2
                grCot.ColAlignment(2) = 2
                ' Every listed sheet starts selected.
                grCot.CellPicture = Me.picOk.Picture

                grCot.Col = 3
                grCot.ColAlignment(3) = 4
                ' Shows YYYYMM as year/month, so 202403 shows as 2024/03.
                grCot.Text = VB6Methods.Format6(oParCalc.DataCompetencia, "000#\/0#", 0, 0)

                grCot.Col = 4
                grCot.ColAlignment(4) = 5 'contabil
                ' The dd/mm/yyyy text written here is exactly what cmdGeraCtbl_Click stores as the
                ' validity dates.
                grCot.Text = VB6Methods.Format6(oParCalc.DtInicVigencia, "dd/mm/yyyy", 0, 0)

                grCot.Col = 5
                grCot.ColAlignment(5) = 5 'contabil
                grCot.Text = VB6Methods.Format6(oParCalc.DtFimVigencia, "dd/mm/yyyy", 0, 0)

                grCot.Col = 6
                grCot.ColAlignment(6) = 5 'contabil
                grCot.Text = CR_fCaracFolhaLit(oParCalc.CaracFolha, vTpFol)

                'Indica que possui em aberto o mes requerido
                If VB.Left(oParCalc.Reserva, 1) = "1" Then
                    FolhaAberta = False
                Else
                    FolhaAberta = True
                End If

                iLinhaSelecionada = iLinhaSelecionada + 1

                ' The grid grows by one row whenever the next row to write would be past the end,
                ' so long lists are never cut off.
                If iLinhaSelecionada > grCot.Rows - 1 Then
                    grCot.Rows = iLinhaSelecionada + 1
                End If
            End If

            oParCalc.LeProximo()
        End While

        ' Row 1 still being the next free row means no sheet was listed.
        If iLinhaSelecionada = 1 Then
            grCot.Row = 1
            grCot.Col = 1
            grCot.Text = "<tabela vazia>"
        End If

Sair:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
TrataErro:
        ' Any error is reported through CR_TrataErros and the pointer is restored at Sair. The
        ' grid may be left partly filled.
        oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Busca Folhas")
        Resume Sair
        Resume
    End Sub

    ''' <summary>
    ''' Fills grEspPg with the payment species of plan vrTpPlano, after sMontaCabec has reset the
    ''' headers. Each species shows code, name and an empty selection cell. sBuscaFolhas and
    ''' cmdGeraCtbl_Click later treat a row as chosen only when its column 2 picture is picOk's
    ''' picture.
    ''' </summary>
    Private Sub sMostraGrid()
        Dim i As Short
        Dim vRetorno As Short
        On Error GoTo TrataErro

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        'Cabecalho
        Call sMontaCabec()

        With oEspPag
            ' Payment types are always read for company "000", and only those whose chart of
            ' accounts equals vrTpPlano are shown.
            .CodEmpresa = "000"
            .TotalSet = True
            .EspHabilitado = True
            .MontaSet()
        End With

        ' When the set cannot be built, the grid keeps just the headers and the 20 blank rows.
        If oEspPag.Retorno <> 0 Then
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If

        i = 1 'Linha do grid
        While oEspPag.Retorno = 0
            ' Species of other plans are skipped without using a grid row, so i counts only shown
            ' rows.
            If oEspPag.CodPlanoContas = vrTpPlano Then
                grEspPg.Row = i
                grEspPg.Col = 0
                grEspPg.CellAlignment = 5
                grEspPg.Text = oEspPag.CodEspecie

                grEspPg.Col = 1
                grEspPg.CellAlignment = 2
                grEspPg.Text = oEspPag.Denominacao

                grEspPg.Col = 2
                grEspPg.CellAlignment = 5
                ' Every type starts with an empty picture, so none is selected until picOk's
                ' picture is put into column 2.
                grEspPg.CellPicture = VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)

                i = i + 1
                If i > grEspPg.Rows - 1 Then
                    grEspPg.Rows = i + 1
                End If
            End If

            oEspPag.LeProximo()
        End While

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
TrataErro:
        vRetorno = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Mostra Grid")
        ' Return code 5 continues at the statement after the failing one. Any other code abandons
        ' the fill, leaving the grid partly filled.
        If vRetorno = 5 Then
            Resume Next
        End If
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' Resets grEspPg to three columns: code, species name and a narrow column 2 whose header "?"
    ''' marks the selection picture. Widths are in the grid's twip units.
    ''' </summary>
    Private Sub sMontaCabec()

        grEspPg.Clear()
        ' Shrinking to 1 row before setting 20 clears old data rows. The 20 blank rows are grown
        ' later by sMostraGrid when needed.
        grEspPg.Rows = 1
        grEspPg.Cols = 3
        grEspPg.Rows = 20

        grEspPg.FixedAlignment(0) = &H4 'Centro
        grEspPg.FixedAlignment(1) = &H4 'centro
        grEspPg.FixedAlignment(2) = &H4 'centro

        grEspPg.ColWidth(0) = 1200
        grEspPg.ColWidth(1) = 5800
        grEspPg.ColWidth(2) = 400

        grEspPg.Row = 0
        grEspPg.Col = 0
        grEspPg.Text = "Código"

        grEspPg.Col = 1
        grEspPg.Text = "Espécie de Pagamento"

        grEspPg.Col = 2
        grEspPg.Text = "?"
    End Sub
    ''' <summary>
    ''' Generates the accounts-payable integration of the current company in three phases. Phase 1
    ''' splits the grouped allocation values of the selected payrolls by cost center and by the
    ''' subgroup configuration rows into CONTABIL_TRAB_PROJ_ATIV_CPAG under the run key DataChave
    ''' and HoraChave. Phase 2 sums those rows per account of each selected payment species into
    ''' detail lines, grouped and filtered by the account's scope, and one title header with the
    ''' species' next title number. Phase 3 sets finProcMovIntFin = 1 on the payroll detail rows of
    ''' the run. An error after phase 1 stops the run and undoes it: it removes the run's titles,
    ''' sets each species' number back and sets finProcMovIntFin = 0 on the payroll detail rows that
    ''' phase 3 marked.
    ''' </summary>
    Private Sub cmdGeraCtbl_Click() Handles cmdGeraCtbl.Click
        Dim i, x, s, y, byFilial As Short
        Dim countreg As Integer
        Dim lCodPessoa As Integer
        Dim iRet, bAlterouFila, iEspProc, TipoFile As Short
        Dim BCompara As Boolean
        Dim dFolhaVal, dRefer, dFolhaRateio, wTotalRateioCalculado, wTotalRateioFilial, dTotCredito As Double
        Dim wPercentualCalculado, wPercentualFilial As Double
        Dim sCodGrupoFal As String = ""
        Dim wFrom As String = ""
        Dim wControleSituacao As String = ""
        Dim sCampoAux As String = ""
        Dim sCalend_Cod As String = ""
        Dim sCalend_Den As String = ""
        Dim wUsrNome As String = ""
        Dim wEMAIL As String = ""
        Dim wDtTitulo As Object = Nothing
        Dim wgaux As Object = Nothing
        Dim sMascara As String = ""
        Dim sMask As String = ""
        Dim sCtNatureza As String = ""
        Dim sCtResumo As String = ""
        Dim sCodContaEstru As String = ""
        Dim sGrupo As String = ""
        Dim sAgrupa As String = ""
        Dim sFlout As String = ""
        Dim sFloutSinal As String = ""
        Dim sFloutAP As String = ""
        Dim iCaract As Short
        Dim iCodHistorico As Short
        ' The payroll rows of the run as phase 3 finds them, before it marks them; Nothing until then.
        Dim dsetMarca As ADODB.Recordset

        On Error GoTo TrataErro

        ' If either competence field is invalid, the run stops before anything is read or written.
        If oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = 1 Or oLib.CR_fValidaCompetencia(txeCompetF.FormattedText) = 1 Then
            i = oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            Exit Sub
        End If
        If FolhaAberta Then
            ' Message 743 asks about an open month. Answering Yes ends the run, and No continues
            ' with the open sheet.
            If oErr.CR_Msg(743, vbCritical + vbYesNo, "Crítica") = vbYes Then Exit Sub
        End If
        ' The typed payment-date range must be either complete or empty. With the start typed and
        ' the end blank, the two tests give False <> True, which is True, so message 22 is shown.
        ' The processing date must always be valid, because it can become the title date.
        If (Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) = "") <> (Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataFinal)) = "") _
           Or Not VB6Methods.IsDate6(txeDtProcessamento.FormattedText) Then
            i = oErr.CR_Msg(22, vbInformation, "Crítica")
            SSTab1.Tab = 0
            Exit Sub
        End If
        If Trim(txTpPlano.Text) = "" Or Trim(txDenomGrupo.Text) = "" Then
            i = oErr.CR_Msg(24, vbInformation, "Crítica")
            SSTab1.Tab = 0
            Exit Sub
        End If
        fSelFilial()

        ' Selected payment species, then selected payrolls, from index 1.
        ReDim vtCodEspecie(0)
        For x = 1 To grEspPg.Rows - 1
            grEspPg.Row = x
            grEspPg.Col = 2
            If grEspPg.CellPicture Is picOk.Picture Then
                ' The array grows by one for each checked row, so its last index is the species
                ' count.
                ReDim Preserve vtCodEspecie(UBound(vtCodEspecie) + 1)
                grEspPg.Col = 0
                vtCodEspecie(UBound(vtCodEspecie)) = grEspPg.Text
            End If
        Next x
        ' With no species checked, message 853 is shown and the species tab (index 3) is opened.
        If UBound(vtCodEspecie) = 0 Then
            i = oErr.CR_Msg(853, vbCritical, "Crítica")
            SSTab1.Tab = 3
            Exit Sub
        End If
        ReDim vtCodEspecieProc(0)
        iEspProc = 0
        s = 0
        ReDim vtCodFolha(0)
        ReDim vtCompetencia(0)
        ReDim vtDtInicVigencia(0)
        ReDim vtDtFimVigencia(0)
        ReDim vtTpFol(0)
        ReDim vtCaracFolha(0)
        For x = 1 To grCot.Rows - 1
            grCot.Row = x
            grCot.Col = 2
            If grCot.CellPicture Is picOk.Picture Then
                s = s + 1
                ReDim Preserve vtCodFolha(s)
                ReDim Preserve vtCompetencia(s)
                ReDim Preserve vtDtInicVigencia(s)
                ReDim Preserve vtDtFimVigencia(s)
                ReDim Preserve vtTpFol(s)
                ReDim Preserve vtCaracFolha(s)
                grCot.Col = 0
                ' Rebuilds the plain sheet code from the grid's dotted form: "01.02" gives "01"
                ' before the dot plus the last two characters "02", which makes "0102".
                vtCodFolha(s) = VB.Left(grCot.Text, InStr(grCot.Text, ".") - 1) & VB.Right(grCot.Text, 2)
                grCot.Col = 3
                ' "2024/03" becomes "202403". The first four and the last two characters skip the
                ' slash.
                vtCompetencia(s) = VB.Left(grCot.Text, 4) & VB.Right(grCot.Text, 2)
                grCot.Col = 4
                vtDtInicVigencia(s) = grCot.Text
                grCot.Col = 5
                vtDtFimVigencia(s) = grCot.Text
                grCot.Col = 6
                vtTpFol(s) = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(s)))
                vtCaracFolha(s) = CR_fCaracFolhaNum(grCot.Text, vtTpFol(s))
            End If
        Next x
        ' Message 854 stops the run when no sheet is checked.
        If s = 0 Then
            i = oErr.CR_Msg(854, vbCritical, "Crítica")
            Exit Sub
        End If

        ' fVerVincLot returns -1 to stop the run. A return of 0 asks the user whether to stop over
        ' workplaces that have no cost centre linked; other values go on without asking.
        i = fVerVincLot()
        If i = -1 Then Exit Sub
        If i = 0 Then
            If VB6Methods.MsgBox6("Há Lotação sem vinculação com Centro de Custo. Você deseja cancelar e revisar as vinculações?", vbCritical + vbYesNo, "Crítica") = vbYes Then Exit Sub
        End If
        VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        ' The competence month gives dtInicio and dtFim, the default payment-date range and the
        ' previous competence that fVerifFFTransf looks at.
        dtInicio = DateSerial(VB.Left(lsDtCompet, 4), VB.Right(lsDtCompet, 2), 1)
        dtFim = DateAdd("d", -1, DateAdd("m", 1, dtInicio))
        If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDataInicio)) <> "" Then
            datai = txeDataInicio.FormattedText
            dataf = txeDataFinal.FormattedText
        Else
            datai = dtInicio
            dataf = dtFim
        End If
        ' Built as year * 100 + month of the month before dtInicio. A competence of 202401 gives
        ' 01/12/2023, so the result is 202312.
        compet_ant = Year(DateAdd("m", -1, dtInicio)) * 100 + Month(DateAdd("m", -1, dtInicio))
        vrTpPlanoUtl = vrTpPlano
        ' Failing to load masks 16 or 10 ends the run at fim. Nothing has been written yet, and
        ' TipoFile is still 0.
        If oModObj.CR_fGetMascEdicao(16, "global", sMascara, sMask) > 0 Then
            i = oErr.CR_Msg(33, vbInformation, "Crítica")
            GoTo fim
        End If
        If oModObj.CR_fGetMascEdicao(10, "global", sCtNatureza, sCtResumo) > 0 Then
            i = oErr.CR_Msg(36, vbInformation, "Crítica")
            GoTo fim
        End If
        ' A -1 result ends the run before the run key is chosen.
        If fCargaCtaEstr() = -1 Then GoTo fim

        ' The run key: a date and time that the work lines or the titles already hold is waited
        ' out until the clock gives a free one.
        Do
            DataChave = Today
            HoraChave = VB6Methods.Format6(TimeOfDay, "hh:mm:ss", 0, 0)
            oCtTrab.DataGeracao = DataChave
            oCtTrab.HoraGeracao = HoraChave
            oCtTrab.CodEmpresa = HSIS.CodEmpresa
            oMovFHea.ID_DATA_GERACAO = DataChave
            oMovFHea.ID_HORA_GERACAO = HoraChave
            oMovFHea.ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa
            If Not oCtTrab.VerifChavePrinc() And Not oMovFHea.VerifChavePrinc() Then Exit Do
        Loop

        ' Phase 1
        Sql = "SELECT rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, grrCodGrupo, grrCodSubGrupo,"
        ' Each value is scaled by its grouping factors before it is summed. A value of 1000 with
        ' multiplier 1 and divisor 2 adds 500 to VLM. Only grouping rows with grrReferValor = 1
        ' take part.
        Sql = Sql & " sum(rtlValorMonetario * grrFatorMultipl / grrFatorDivisao) AS VLM,"
        Sql = Sql & " sum(rtlValorReferencia * grrFatorMultipl / grrFatorDivisao) AS VLR,"
        Sql = Sql & " mapCodCentroCusto, mapParticipacao, rtlDataPagto"
        ' The FROM and WHERE are kept separate from the SELECT because phase 3 runs them again to
        ' find the same FICHAFINANC_DETALHE rows to mark.
        wFrom = " FROM GRUPAMENTO_RUBRICA, FICHAFINANC_DETALHE, RATEIO_LOTAC, MAPA_CUSTO"
        wFrom = wFrom & " WHERE grrCodEmpresa='" & P_EmpRubrica & "' AND grrCodGrupo=" & vrCodGrupo
        wFrom = wFrom & " AND rtlCodEmpresa='" & HSIS.CodEmpresa & "'"
        wFrom = wFrom & " AND finCodPessoa = rtlCodPessoa AND finDataCompet = rtlDataCompet"
        wFrom = wFrom & " AND finTipoFolha = rtlTipoFolha AND finTipoFolhaSecund = rtlTipoFolhaSecund"
        wFrom = wFrom & " AND finDtInicVigencia = rtlDtInicVigencia AND finCaracFolha = rtlCaracFolha"
        wFrom = wFrom & " AND finCodigoRubrica = rtlCodigoRubrica AND rtlCodigoRubrica = grrCodigoRubrica"
        wFrom = wFrom & " AND rtlCodLotacao = mapCodLotacao AND grrReferValor = 1"
        wFrom = wFrom & " AND mapCodEmpresa='" & P_EmpLotac & "'"
        ' Each selected sheet adds one bracketed clause joined by OR, and the outer bracket is
        ' closed afterwards. With two sheets the text reads "AND ((sheet 1) OR (sheet 2))".
        For x = 1 To UBound(vtCodFolha)
            wFrom = wFrom & IIf(x = 1, " AND ((", " OR (") & "rtlDataCompet = " & vtCompetencia(x) & " AND rtlTipoFolhaSecund = '" & vtCodFolha(x) & "'"
            If vtTpFol(x) <> 2 Then
                wFrom = wFrom & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(vtDtInicVigencia(x), HSIS.BDClasse)
                wFrom = wFrom & " AND rtlDtFimVigencia = " & oLib.CR_FormatData(vtDtFimVigencia(x), HSIS.BDClasse)
            End If
            wFrom = wFrom & " AND rtlCaracFolha = " & vtCaracFolha(x) & ")"
        Next x
        wFrom = wFrom & ")"
        ' Adds one grrCodSubGrupo condition for each subgroup from index 1, joined by OR inside
        ' one bracket.
        For x = 1 To UBound(vtCodSubGrupo)
            wFrom = wFrom & IIf(x = 1, " AND (", " OR ") & "grrCodSubGrupo = " & vtCodSubGrupo(x)
        Next x
        wFrom = wFrom & ")"
        For x = 1 To UBound(vFilial)
            wFrom = wFrom & IIf(x = 1, " AND (", " OR ") & "rtlNroFilial = " & vFilial(x)
        Next x
        ' The closing bracket is added only when at least one branch was selected, matching the
        ' "AND (" opened in the loop.
        If UBound(vFilial) > 0 Then wFrom = wFrom & ")"
        wFrom = wFrom & " AND rtlDataPagto BETWEEN " & oLib.CR_FormatData(datai, HSIS.BDClasse) & " AND " & oLib.CR_FormatData(dataf, HSIS.BDClasse)
        ' This status filter is added to both the phase 1 query and the phase 3 reselection, so
        ' both phases see the same rows.
        If opRegAlvo(0).Value Then
            wControleSituacao = " AND (finProcMovIntFin Is Null OR finProcMovIntFin=0)"
        ElseIf opRegAlvo(1).Value Then
            wControleSituacao = " AND finProcMovIntFin=1"
        End If
        ' One person's rows and one value's cost-center rows arrive together, which the
        ' remainder splits and the person lookups rely on.
        Sql = Sql & wFrom & wControleSituacao
        Sql = Sql & " GROUP BY rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, grrCodGrupo, grrCodSubGrupo, mapCodCentroCusto, mapParticipacao, rtlDataPagto"
        Sql = Sql & " ORDER BY rtlCodEmpresa, rtlNroFilial, rtlCodLotacao, rtlCodPessoa, grrCodGrupo, grrCodSubGrupo, rtlDataPagto, mapCodCentroCusto, mapParticipacao"
        dset = HSIS.BDConexao.Execute(Sql, , 0)
        ' Opens the progress display. fim always resets it, including after an error.
        i = CR_fSetProgresso("Geração Integração Contas a Pagar...", 2, "Inicializando...", "", 0)
        Do While Not dset.EOF
            dFolhaVal = oLib.CR_fFormataValor(dset.Fields("VLM").Value)
            dRefer = oLib.CR_fFormataValor(dset.Fields("VLR").Value)
            ' The share that completes 100 percent takes the remainder, so the parts add up to
            ' the whole value.
            If Math.Round(wPercentualCalculado + oLib.CR_fFormataValor(dset.Fields("mapParticipacao").Value), 2) = 100 Then
                ' Shares of 33.33, 33.33 and 33.34 of 100.00: the first two are truncated to 33.33
                ' each, giving a total of 66.66. The third brings the sum to 100, so it gets
                ' 100.00 - 66.66 = 33.34. The running totals only reset at 100, so one value's
                ' shares must add up to exactly 100 before the next value starts fresh.
                dFolhaRateio = dFolhaVal - wTotalRateioCalculado
                wPercentualCalculado = 0
                wTotalRateioCalculado = 0
            Else
                dFolhaRateio = oLib.CR_fTrunca(dFolhaVal * (oLib.CR_fFormataValor(dset.Fields("mapParticipacao").Value) / 100), 2)
                wTotalRateioCalculado = wTotalRateioCalculado + dFolhaRateio
                wPercentualCalculado = wPercentualCalculado + oLib.CR_fFormataValor(dset.Fields("mapParticipacao").Value)
            End If
            ' A subgroup number above vtCSGI's upper bound has no configuration, so the run stops
            ' with a message.
            If UBound(vtCSGI) < dset.Fields("grrCodSubGrupo").Value Then
                VB6Methods.MsgBox6("Subgrupo contábil sem definição de conta! (" & dset.Fields("grrCodSubGrupo").Value & ")", vbCritical, "Crítica")
                GoTo fim
            End If
            ' The subgroup's configuration rows are those indexed from vtCSGI to vtCSGF for this
            ' subgroup. Each row gives an account, a percentage, a date option and a calendar
            ' option. Index 0 is skipped.
            For byFilial = vtCSGI(dset.Fields("grrCodSubGrupo").Value) To vtCSGF(dset.Fields("grrCodSubGrupo").Value)
                If byFilial = 0 Then GoTo ProxFilial
                ' Each further selected species on the same account loads the subgroup's account
                ' row again, next to the first; the value goes to the account once.
                If byFilial > vtCSGI(dset.Fields("grrCodSubGrupo").Value) And vtCodContaEstrutMestra(byFilial) = vtCodContaEstrutMestra(byFilial - 1) Then GoTo ProxFilial
                lCodPessoaPsq = dset.Fields("rtlCodPessoa").Value
                iFilialPsq = dset.Fields("rtlNroFilial").Value
                ' lCodPessoa starts at 0, so the first row always runs the transfer check and
                ' fPsqFF. Later runs happen only when the person changes. A -1 from either lookup
                ' ends the run.
                If lCodPessoa <> lCodPessoaPsq Then
                    bAlterouFila = 0
                    If iCtblTransf = 1 Then
                        bAlterouFila = fVerifTransf()
                    ElseIf iCtblTransf = 2 Then
                        bAlterouFila = fVerifFFTransf()
                    End If
                    iRet = fPsqFF(lCodPessoaPsq)
                    lCodPessoa = lCodPessoaPsq
                    If bAlterouFila = -1 Or iRet = -1 Then GoTo fim
                End If
                ' Transfers: with 1 a "PA" row goes to the former workplace; with 2 and no
                ' transfer "P", "PA" and "PDC" rows are skipped, and with a transfer "PDD" rows.
                sCodGrupoFal = UCase(Trim(vtCodGrupamento(byFilial)))
                BCompara = (bAlterouFila = 0 Or sCodGrupoFal <> "PA")
                If iCtblTransf = 2 Then
                    If bAlterouFila = 0 And (sCodGrupoFal = "P" Or sCodGrupoFal = "PA" Or sCodGrupoFal = "PDC") Then GoTo ProxFilial
                    If bAlterouFila <> 0 And sCodGrupoFal = "PDD" Then GoTo ProxFilial
                ElseIf iCtblTransf = 0 Then
                    BCompara = True
                End If
                With oCtTrab
                    .CodEmpresa = HSIS.CodEmpresa
                    ' When BCompara is False, the line goes to the workplace from the transfer
                    ' lookup. The cost centre falls back to the row's own when sCodCCustoGer is
                    ' empty.
                    If BCompara Then
                        .NroFilial = dset.Fields("rtlNroFilial").Value
                        .CodLotacao = dset.Fields("rtlCodLotacao").Value
                        .CodCentroCusto = dset.Fields("mapCodCentroCusto").Value
                    Else
                        .NroFilial = iNroFilialGer
                        .CodLotacao = sCodLotacGer
                        .CodCentroCusto = IIf(sCodCCustoGer = "", dset.Fields("mapCodCentroCusto").Value, sCodCCustoGer)
                    End If
                    ' The asset code is taken from the real cost centre first. Only after that can
                    ' vtCodCentroResultado replace the cost centre, so a result centre never
                    ' changes the asset code.
                    .CodPatrAfetado = VB.Left(oModObj.CR_fGetjPatrAfetacaoCCusto(P_EmpCCusto, .CodCentroCusto), 17)
                    If Trim(vtCodCentroResultado(byFilial)) <> "" Then .CodCentroCusto = Trim(vtCodCentroResultado(byFilial))
                    .CodPessoa = lCodPessoaPsq
                    .CodGrupo = dset.Fields("grrCodGrupo").Value
                    .CodSubGrupo = dset.Fields("grrCodSubGrupo").Value
                    If Trim(vtCodContaEstrutMestra(byFilial)) = "" Then
                        VB6Methods.MsgBox6("Subgrupo contábil sem conta definida! (" & .CodSubGrupo & ")", vbCritical, "Crítica")
                        GoTo fim
                    End If
                    .CodContaEstrutMestra = vtCodContaEstrutMestra(byFilial)
                    .TipoSalar = sTipoSalario
                    .CodReceb = sCodRecebimento
                    .TipoPessoa = sTipoPessoa
                    .CodMaoObra = sCodMaoObra
                    .CodTime = sCodTime
                    ' Title date: 0 the competence's last day, 1 the payment date, 2 the
                    ' generation date, otherwise the typed processing date.
                    Select Case vtFloutDtTitulo(byFilial)
                        Case 0
                            wDtTitulo = dtFim
                        Case 1
                            wDtTitulo = dset.Fields("rtlDataPagto").Value
                        Case 2
                            wDtTitulo = DataChave
                        Case Else
                            wDtTitulo = txeDtProcessamento.FormattedText
                    End Select
                    .DataPagto = wDtTitulo
                    ' With a calendar, the title date moves by the row's float days, sign and
                    ' direction, and the adjusted date replaces DataPagto.
                    If vtUtilizaCalendario(byFilial) = 1 Then
                        fBuscaCalendario(HSIS.CodEmpresa, iFilialPsq, sCalend_Cod, sCalend_Den)
                        oModObj.CR_f77AjustaVectoTitulo(sCalend_Cod, wDtTitulo, vtNroDiasFlout(byFilial), vtSinalFlout(byFilial), vtPagtoTitulo(byFilial), wgaux)
                        .DataPagto = wgaux
                    End If
                    ' A second split over the configuration rows uses the same remainder rule with
                    ' its own totals. For 33.34 split 50/50, the first part is the truncated 16.67
                    ' and the second is 33.34 - 16.67 = 16.67. Unlike the first split, this
                    ' percentage sum is compared without rounding.
                    If wPercentualFilial + vtPercentual(byFilial) = 100 Then
                        .Valor = dFolhaRateio - wTotalRateioFilial
                        wPercentualFilial = 0
                        wTotalRateioFilial = 0
                    Else
                        .Valor = oLib.CR_fTrunca(dFolhaRateio * (vtPercentual(byFilial) / 100), 2)
                        wTotalRateioFilial = wTotalRateioFilial + .Valor
                        wPercentualFilial = wPercentualFilial + vtPercentual(byFilial)
                    End If
                    ' Only the "P" and "PA" groups carry the reference value. Every other group
                    ' saves 0.
                    .Refer = IIf(sCodGrupoFal = "PA" Or sCodGrupoFal = "P", dRefer, 0)
                    ' Run date, run time and the due date as dd/mm/yyyy are joined into one text.
                    .DataHora = DataChave & HoraChave & VB6Methods.Format6(.DataPagto, "dd/mm/yyyy", 0, 0)
                    .TipoRateio = 2
                    .SalvaProjAtiv(1)
                End With
                ' countreg counts only saved work lines. Skipped configuration rows do not count.
                countreg = countreg + 1
ProxFilial:
            Next byFilial
            dset.MoveNext()
            VB6Methods.DoEvents6()
        Loop
        ' With no work line saved, message 16 ends the run before any title. TipoFile is still 0
        ' here, so an error up to this point skips the undo.
        If countreg = 0 Then
            i = oErr.CR_Msg(16, vbCritical, "Crítica")
            GoTo fim
        End If
        ' From here on, an error that CR_TrataErros does not retry or skip runs the undo.
        TipoFile = 1

        ' Phase 2: one title a species. Its lines sum the run's work lines of each account of the
        ' species, grouped and filtered by the account's scope (cstCaractOrganiz).
        Sql = "SELECT * FROM FIN_ESPECIE_PAGTO WHERE CodEmpresa ='000'"
        ' Reads only the checked species, joined by OR inside one bracket.
        For x = 1 To UBound(vtCodEspecie)
            Sql = Sql & IIf(x = 1, " AND (", " OR ") & "CodEspecie = '" & vtCodEspecie(x) & "'"
        Next x
        Sql = Sql & ") ORDER BY CodEspecie ASC"
        dsetEP = HSIS.BDConexao.Execute(Sql, , 0)
        sCodContaEstru = ""
        Do While Not dsetEP.EOF
            ' InicNroSeqTitulo holds the last number used. This run's title and all its lines take
            ' that number plus 1.
            NroSeqTitulo = Val("" & dsetEP.Fields("InicNroSeqTitulo").Value)
            NroSeqTituloOriginal = NroSeqTitulo
            y = 0
            dTotCredito = 0
            ' The float as the titles show it: its days, "+" for SinalFlout 0 and "-" otherwise,
            ' "A" (Antecipa) for PagtoTitulo 0 and "P" (Posterga) otherwise.
            sFlout = ""
            sFloutSinal = ""
            If Val("" & dsetEP.Fields("NroDiasFlout").Value) <> 0 Then
                sFlout = dsetEP.Fields("NroDiasFlout").Value
                sFloutSinal = IIf(dsetEP.Fields("SinalFlout").Value = 0, "+", "-")
            End If
            sFloutAP = IIf(Val("" & dsetEP.Fields("PagtoTitulo").Value) = 0, "A", "P")
            ' Reads the species' master account and its detail accounts. The plan must be both the
            ' run's plan and the species' plan, and the organisational company must be "000" or
            ' the current company.
            Sql = "SELECT * FROM CONTA_ESTRUTURA, CONTA_CONTABIL"
            Sql = Sql & " WHERE cstCodEmpresa = ccoCodEmpresa AND cstCodPlanoContas = ccoCodPlanoContas"
            Sql = Sql & " AND cstCodContaEstrutMestra = ccoCodContaEstrutMestra"
            Sql = Sql & " AND cstCodEmpresa = '" & dsetEP.Fields("CodEmpresaPlanoContas").Value & "'"
            Sql = Sql & " AND cstCodPlanoContas = '" & vrTpPlanoUtl & "' AND cstCodPlanoContas = '" & dsetEP.Fields("CodPlanoContas").Value & "'"
            Sql = Sql & " AND cstCodContaEstrutMestra = '" & dsetEP.Fields("CodContaEstruturaMestra").Value & "'"
            Sql = Sql & " AND (ccoCaracOrgEmpresa = '000' OR ccoCaracOrgEmpresa = '" & HSIS.CodEmpresa & "')"
            Sql = Sql & " ORDER BY ccoCodContaEstrutMestra, ccoCodContaEstrutDetalhe ASC"
            dset = HSIS.BDConexao.Execute(Sql, , 0)
            Do While Not dset.EOF
                ' Scopes 19, 20, 22 and 23 give no lines. Of 25 and 26 only the first row of each
                ' master account is read: its lines take the account of their labour type.
                iCaract = dset.Fields("cstCaractOrganiz").Value
                If iCaract = 19 Or iCaract = 20 Or iCaract = 22 Or iCaract = 23 Then GoTo ProxConta
                If iCaract = 25 Or iCaract = 26 Then
                    If dset.Fields("cstCodContaEstrutMestra").Value = sCodContaEstru Then GoTo ProxConta
                    sCodContaEstru = dset.Fields("cstCodContaEstrutMestra").Value
                End If
                ' The scope's grouping, selected for the lines to read back. The due date that
                ' phase 1 gave each work line, and the person of individual titles, split it too.
                Select Case iCaract
                    Case 1, 3, 14, 15
                        sGrupo = ", cttCodPatrAfetado, cttCodCentroCusto"
                    Case 5, 7, 9, 16, 20
                        sGrupo = ", cttNroFilial, cttCodPatrAfetado, cttCodCentroCusto"
                    Case 6, 8
                        sGrupo = ", cttNroFilial"
                    Case 10, 12
                        sGrupo = ", cttCodPatrAfetado, cttCodCentroCusto, cttCodMaoObra"
                    Case 11, 13
                        sGrupo = ", cttCodMaoObra"
                    Case 17, 18
                        sGrupo = ", cttCodPessoa"
                    Case 21, 24, 25, 26
                        sGrupo = ", cttNroFilial, cttCodPatrAfetado, cttCodCentroCusto, cttCodMaoObra, cttCodTime"
                    Case Else
                        sGrupo = ""
                End Select
                ' Individual titles (GeracaoTitulo 0) also group by person and person type, so
                ' each person gets separate lines.
                If dsetEP.Fields("GeracaoTitulo").Value = 0 Then sGrupo = sGrupo & ", cttCodPessoa, cttTipoPessoa"
                sAgrupa = "cttCodEmpresa" & sGrupo & ", cttDataPagto"
                Sql = "SELECT sum(cttValor) AS VLR, " & sAgrupa
                Sql = Sql & " FROM CONTABIL_TRAB_PROJ_ATIV_CPAG"
                Sql = Sql & " WHERE cttCodEmpresa = '" & HSIS.CodEmpresa & "'"
                ' Only work lines stamped with this run's key are summed, so earlier runs' lines
                ' are never counted.
                Sql = Sql & " AND cttDataGeracao = " & oLib.CR_FormatData(DataChave, HSIS.BDClasse)
                Sql = Sql & " AND cttHoraGeracao = '" & HoraChave & "'"
                Sql = Sql & " AND cttCodContaEstrutMestra = '" & dset.Fields("cstCodContaEstrutMestra").Value & "'"
                Select Case iCaract
                    ' Scopes 5, 6 and 16 keep only the account's branch. Scopes 7 and 20 keep only
                    ' its branch and cost centre.
                    Case 5, 6, 16
                        Sql = Sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value
                    Case 7, 20
                        Sql = Sql & " AND cttNroFilial =" & dset.Fields("ccoCaracOrgFilial").Value & _
                          " AND cttCodCentroCusto ='" & dset.Fields("ccoCaracOrgCentroCusto").Value & "'"
                End Select
                ' Each characteristic flagged 1 on the account adds a filter on the matching
                ' work-line column.
                If dset.Fields("cstIdCaracFuncTipoSalar").Value = 1 Then Sql = Sql & " AND cttTipoSalar = '" & dset.Fields("ccoCaracFuncTipoSalar").Value & "'"
                If dset.Fields("cstIdCaracFuncCodReceb").Value = 1 Then Sql = Sql & " AND cttCodReceb = '" & dset.Fields("ccoCaracFuncCodReceb").Value & "'"
                If dset.Fields("cstIdCaracFuncTipoPessoa").Value = 1 Then Sql = Sql & " AND cttTipoPessoa = '" & dset.Fields("ccoCaracFuncTipoPessoa").Value & "'"
                If dset.Fields("cstIdCaracFuncCodMaoObra").Value = 1 Then Sql = Sql & " AND cttCodMaoObra = '" & dset.Fields("ccoCaracFuncCodMaoObra").Value & "'"
                Sql = Sql & " GROUP BY " & sAgrupa & " ORDER BY " & sAgrupa
                dsettrb = HSIS.BDConexao.Execute(Sql, , 0)
                Do While Not dsettrb.EOF
                    ' A zero sum gives neither a line nor a line number, so ID_LINHA runs 1, 2, 3
                    ' without gaps.
                    If oLib.CR_fFormataValor(dsettrb.Fields("VLR").Value) <> 0 Then
                        y = y + 1
                        With oMovFDet
                            .ID_DATA_GERACAO = DataChave
                            .ID_HORA_GERACAO = HoraChave
                            .ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa
                            .ID_EMP_RAZAO_SOC_HUMANUS = HSIS.NomeEmpresa
                            oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 40, sCampoAux)
                            .ID_EMP_COD_FIN_CONTABIL = VB.Left(sCampoAux, 4)
                            oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 42, sCampoAux)
                            .ID_EMP_RAZAO_SOC_FIN_CONT = VB.Left(sCampoAux, 70)
                            oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 41, sCampoAux)
                            .ID_EMP_SUP_FIN_CONTABIL = VB.Left(sCampoAux, 30)
                            .ID_COMPETENCIA = VB.Mid(lsDtCompet, 5, 2) & "/" & VB.Mid(lsDtCompet, 1, 4)
                            .ID_ESPECIE_PAGAMENTO = dsetEP.Fields("CodEspecie").Value
                            .ID_ESPECIE_PAGAMENTO_DENOM = dsetEP.Fields("Denominacao").Value
                            .ID_SIGLA_AREA = "" & dsetEP.Fields("CodSiglaAreaGeradora").Value
                            .ID_SIGLA_PAGAMENTO = "" & dsetEP.Fields("CodSiglaPagto").Value
                            ' Every line of a species carries the same title number and invoice
                            ' number. Only ID_LINHA tells the lines apart.
                            .ID_TITULO = NroSeqTitulo + 1
                            .ID_INVOICE = .ID_TITULO
                            .ID_SERIE = "" & dsetEP.Fields("CodSeriePagto").Value
                            .ID_FLOUT = sFlout
                            .ID_FLOUT_SINAL = sFloutSinal
                            .ID_FLOUT_A_P = sFloutAP
                            .ID_NATUREZA_DESPESA = "" & dsetEP.Fields("CodNatDespesa").Value
                            .ID_NATUREZA_DESPESA_DENOM = oModObj.CR_f77GetDescrFinanc(1, "FIN_NATDESPESA", "" & dsetEP.Fields("CodNatDespesa").Value) & ""
                            .ID_DATA_EMISSAO = DataChave
                            .ID_STATUS_TITULO = "" & dsetEP.Fields("CodStatusPagto").Value
                            .ID_STATUS_TITULO_DENOMINACAO = oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", "" & dsetEP.Fields("CodStatusPagto").Value) & ""
                            .ID_LINHA = y
                            ' A nature of "1" stays 1, and any other value is sent as 2.
                            .ID_NATUREZA_LANCAMENTO = IIf(dset.Fields("cstNatureza").Value = "1", "1", "2")
                            ' Scopes 25 and 26 take the account, financial class and history from
                            ' the line's labour type, not from the account row.
                            If iCaract = 25 Or iCaract = 26 Then
                                .ID_CONTA_CONTABIL = oModObj.CR_fGetContaMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, dsettrb.Fields("cttCodMaoObra").Value)
                                .ID_CLASSE_FINANCEIRA_CODIGO = oModObj.CR_fGetClasseMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, dsettrb.Fields("cttCodMaoObra").Value)
                                iCodHistorico = oModObj.CR_fGetCodHistMDO(dset.Fields("CstCodEmpresa").Value, dset.Fields("cstCodPlanoContas").Value, dset.Fields("cstCodContaEstrutMestra").Value, dsettrb.Fields("cttCodMaoObra").Value)
                                .ID_HISTORICO_CONTABIL = fGetDescrHist(iCodHistorico)
                            Else
                                .ID_CONTA_CONTABIL = "" & dset.Fields("ccoCodContabilExportado").Value
                                .ID_CLASSE_FINANCEIRA_CODIGO = "" & dset.Fields("ccoReserva").Value
                                .ID_HISTORICO_CONTABIL = fGetDescrHist("" & dset.Fields("ccoCodHistorico").Value)
                            End If
                            ' Branch, cost centre, labour type and team come from the scope's
                            ' grouping; a scope that has none of them leaves them blank (branch "0").
                            If InStr(sGrupo, "cttNroFilial") > 0 Then
                                .ID_FILIAL_CODIGO_HUMANUS = "" & dsettrb.Fields("cttNroFilial").Value
                                oModObj.CR_CodEmpresa = HSIS.CodEmpresa
                                .ID_FILIAL_DENOMINACAO_HUMANUS = oModObj.CR_fGetNomeFilial("" & dsettrb.Fields("cttNroFilial").Value)
                                oFAD.CR_fGetParamGEF(2, HSIS.CodEmpresa, dsettrb.Fields("cttNroFilial").Value, 80, sCampoAux)
                                .ID_FILIAL_COD_FIN_CONTABIL = VB.Left(sCampoAux, 17)
                                oFAD.CR_fGetParamGEF(2, HSIS.CodEmpresa, dsettrb.Fields("cttNroFilial").Value, 81, sCampoAux)
                                .ID_FILIAL_SUP_FIN_CONTABIL = VB.Left(sCampoAux, 30)
                            Else
                                .ID_FILIAL_CODIGO_HUMANUS = "0"
                                .ID_FILIAL_DENOMINACAO_HUMANUS = ""
                                .ID_FILIAL_COD_FIN_CONTABIL = ""
                                .ID_FILIAL_SUP_FIN_CONTABIL = ""
                            End If
                            sCalend_Cod = ""
                            sCalend_Den = ""
                            ' The calendar is looked up by the line's branch. That branch is 0
                            ' when the scope does not group by branch.
                            If Val("" & dsetEP.Fields("UtilizaCalendario").Value) = 1 Then
                                fBuscaCalendario(HSIS.CodEmpresa, Val(.ID_FILIAL_CODIGO_HUMANUS), sCalend_Cod, sCalend_Den)
                            End If
                            .ID_CALENDARIO = sCalend_Cod
                            .ID_CALENDARIO_DENOMINACAO = sCalend_Den
                            .ID_DATA_VENCIMENTO = dsettrb.Fields("cttDataPagto").Value
                            ' An individual title ("I") names the person as supplier, using the
                            ' code in user field 9901. A grouped title ("G") uses the species'
                            ' supplier and leaves the person fields blank.
                            If dsetEP.Fields("GeracaoTitulo").Value = 0 Then
                                .ID_TIPO_FORNECEDOR = "I"
                                i = oModObj.CR_fGetCampoUsuario(VB6SpecialMethods.ByVal6(dsettrb.Fields("cttCodPessoa").Value), 9901, sCampoAux)
                                .ID_FORNECEDOR_CODIGO = VB.Left(sCampoAux, 17)
                                .ID_TIPO_PESSOA_COLABORADOR = dsettrb.Fields("cttTipoPessoa").Value
                                oModObj.CR_fGetNomePessoa(dsettrb.Fields("cttCodPessoa").Value)
                                .ID_MATRICULA_COLABORADOR = oModObj.CR_retMatricula
                                .ID_RAZAO_SOCIAL_FORNECEDOR = oModObj.CR_retNomePessoa
                                .ID_CPF_COLABORADOR = VB.Left(oModObj.CR_fBuscaCPF(dsettrb.Fields("cttCodPessoa").Value), 11)
                                sCampoAux = oModObj.CR_fGetUltSitPessoa(dsettrb.Fields("cttCodPessoa").Value)
                                .ID_SITUACAO_COLABORADOR = VB.Left(sCampoAux, 2)
                                .ID_SIT_COLAB_DENOMINACAO = fGetNomeUltSit(VB.Left(sCampoAux, 2))
                            Else
                                .ID_TIPO_FORNECEDOR = "G"
                                .ID_FORNECEDOR_CODIGO = "" & dsetEP.Fields("CodFornecedor").Value
                                .ID_TIPO_PESSOA_COLABORADOR = ""
                                .ID_MATRICULA_COLABORADOR = ""
                                .ID_CPF_COLABORADOR = ""
                                .ID_SITUACAO_COLABORADOR = ""
                                .ID_SIT_COLAB_DENOMINACAO = ""
                                sCampoAux = oModObj.CR_f77GetDescrFinanc(1, "FIN_FORNECFIN", "" & dsetEP.Fields("CodFornecedor").Value)
                                .ID_RAZAO_SOCIAL_FORNECEDOR = VB.Left(sCampoAux, 70)
                            End If
                            If InStr(sGrupo, "cttCodCentroCusto") > 0 Then
                                .ID_CENTRO_CUSTO_CODIGO = dsettrb.Fields("cttCodCentroCusto").Value
                                .ID_CENTRO_CUSTO_DENOMINACAO = VB.Left(oModObj.CR_fGetNomeCCusto(P_EmpCCusto, dsettrb.Fields("cttCodCentroCusto").Value), 70)
                                .ID_PATR_AFETACAO_CODIGO = "" & dsettrb.Fields("cttCodPatrAfetado").Value
                            Else
                                .ID_CENTRO_CUSTO_CODIGO = ""
                                .ID_CENTRO_CUSTO_DENOMINACAO = ""
                                .ID_PATR_AFETACAO_CODIGO = ""
                            End If
                            If InStr(sGrupo, "cttCodMaoObra") > 0 Then
                                .ID_MAOOBRA_CODIGO = "" & dsettrb.Fields("cttCodMaoObra").Value
                                .ID_MAOOBRA_DENOMINACAO = VB.Left(oModObj.CR_fGetDescrCarac("MAOOBRA", dsettrb.Fields("cttCodMaoObra").Value), 50)
                            Else
                                .ID_MAOOBRA_CODIGO = ""
                                .ID_MAOOBRA_DENOMINACAO = ""
                            End If
                            If InStr(sGrupo, "cttCodTime") > 0 Then
                                .ID_TIME_CODIGO = "" & dsettrb.Fields("cttCodTime").Value
                                .ID_TIME_DENOMINACAO = VB.Left(oModObj.CR_fGetNomeProjetoTime(dsettrb.Fields("cttCodTime").Value), 70)
                            Else
                                .ID_TIME_CODIGO = ""
                                .ID_TIME_DENOMINACAO = ""
                            End If
                            .ID_VALOR = oLib.CR_fFormataValor(dsettrb.Fields("VLR").Value)
                            ' The total adds the raw sums, while each line stores the formatted
                            ' value.
                            dTotCredito = dTotCredito + dsettrb.Fields("VLR").Value
                            .ID_MOEDA = VB.Left("" & dsetEP.Fields("CodMoeda").Value, 3)
                            .ID_APROVADOR_CODIGO = VB.Left("" & dsetEP.Fields("CodAutPagto").Value, 17)
                            sCampoAux = oModObj.CR_f77GetDescrFinanc(1, "FIN_AUTPAGTIT", "" & dsetEP.Fields("CodAutPagto").Value)
                            .ID_APROVADOR_DENOMINACAO = VB.Left(sCampoAux, 70)
                            sCampoAux = oModObj.CR_f77GetDescrFinanc(3, "FIN_AUTPAGTIT", "" & dsetEP.Fields("CodAutPagto").Value)
                            .ID_APROVADOR_EMAIL = VB.Left(sCampoAux, 70)
                            .ID_USR_HUMANUS_GERADOR = HSIS.UsrNome
                            oModObj.CR_f77BuscaNomeUsr(HSIS.UsrNome, wUsrNome, wEMAIL)
                            .ID_USR_HUMANUS_GERADOR_DENOM = VB.Left(wUsrNome, 70)
                            .ID_USR_HUMANUS_GERADOR_EMAIL = VB.Left(wEMAIL, 70)
                            .ID_TEXTO_ERRO = ""
                            .ID_DATA_SYSTEM = DataChave
                            .BuscaChave()
                            .Salva(1)
                        End With
                    End If
                    dsettrb.MoveNext()
                Loop
ProxConta:
                dset.MoveNext()
            Loop
            ' A species with no lines gets no title and keeps its number.
            If y <> 0 Then
                With oMovFHea
                    .ID_DATA_GERACAO = DataChave
                    .ID_HORA_GERACAO = HoraChave
                    .ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa
                    .ID_EMP_RAZAO_SOC_HUMANUS = HSIS.NomeEmpresa
                    oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 40, sCampoAux)
                    .ID_EMP_COD_FIN_CONTABIL = VB.Left(sCampoAux, 4)
                    oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 42, sCampoAux)
                    .ID_EMP_RAZAO_SOC_FIN_CONT = VB.Left(sCampoAux, 70)
                    oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 41, sCampoAux)
                    .ID_EMP_SUP_FIN_CONTABIL = VB.Left(sCampoAux, 30)
                    .ID_FILIAL_CODIGO_HUMANUS = "0"
                    .ID_COMPETENCIA = VB.Mid(lsDtCompet, 5, 2) & "/" & VB.Mid(lsDtCompet, 1, 4)
                    .ID_ESPECIE_PAGAMENTO = dsetEP.Fields("CodEspecie").Value
                    .ID_ESPECIE_PAGAMENTO_DENOM = dsetEP.Fields("Denominacao").Value
                    .ID_SIGLA_AREA = "" & dsetEP.Fields("CodSiglaAreaGeradora").Value
                    .ID_SIGLA_PAGAMENTO = "" & dsetEP.Fields("CodSiglaPagto").Value
                    .ID_TITULO = NroSeqTitulo + 1
                    .ID_INVOICE = .ID_TITULO
                    .ID_SERIE = "" & dsetEP.Fields("CodSeriePagto").Value
                    .ID_FLOUT = sFlout
                    .ID_FLOUT_SINAL = sFloutSinal
                    .ID_FLOUT_A_P = sFloutAP
                    .ID_NATUREZA_DESPESA = "" & dsetEP.Fields("CodNatDespesa").Value
                    .ID_NATUREZA_DESPESA_DENOM = oModObj.CR_f77GetDescrFinanc(1, "FIN_NATDESPESA", dsetEP.Fields("CodNatDespesa").Value)
                    .ID_DATA_EMISSAO = DataChave
                    .ID_STATUS_TITULO = "" & dsetEP.Fields("CodStatusPagto").Value
                    ' The header total is the sum of all line values of the species.
                    .ID_VALOR_TOTAL_TITULO = oLib.CR_fFormataValor(dTotCredito)
                    .ID_TEXTO_ERRO = ""
                    .ID_DATA_SYSTEM = DataChave
                    .BuscaChave()
                    .Salva(1)
                End With
                ' The species' last number is saved as the number just used, so the next run
                ' continues from it. iEspProc records the species so that the undo can step it
                ' back.
                With oEspPag
                    .CodEmpresa = "000"
                    .CodEspecie = dsetEP.Fields("CodEspecie").Value
                    .TotalSet = False
                    .MontaSet()
                    If .Retorno = 0 Then
                        .InicNroSeqTitulo = NroSeqTitulo + 1
                        .BuscaChave()
                        .Salva(2)
                    End If
                End With
                iEspProc = iEspProc + 1
                ReDim Preserve vtCodEspecieProc(iEspProc)
                vtCodEspecieProc(iEspProc) = dsetEP.Fields("CodEspecie").Value
            End If
            ' An audit entry is written for every species read, including one that got no title.
            oAudit.CR_Registra("Geração da Integração Contas a Pagar/Compet.Inicial: " & txeCompet.FormattedText & " Compet.Final:" & txeCompetF.FormattedText & "  Espécie de Pagamento: " & dsetEP.Fields("CodEspecie").Value & " Data/Hora: " & DataChave & "/" & HoraChave)
            TipoFile = 2
            dsetEP.MoveNext()
        Loop

        ' Phase 3
        dsetMarca = HSIS.BDConexao.Execute("SELECT FICHAFINANC_DETALHE.* " & wFrom & wControleSituacao, , 0)
        ' Marks the rows of an identical second query with 1, then reports success.
        sMarcaFolhas(HSIS.BDConexao.Execute("SELECT FICHAFINANC_DETALHE.* " & wFrom & wControleSituacao, , 0), 1)
        VB6Methods.MsgBox6("Rotina concluída com sucesso!", vbInformation, Me.Caption)

fim:
        CR_sResetProgresso()
        VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        ' A return of 4 retries the failing statement and 5 continues after it. Any other value
        ' falls through to the undo, or straight to fim while TipoFile is 0.
        Select Case oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Geração Integração Contas a Pagar Sql.: " & Sql)
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        If TipoFile = 0 Then Resume fim
        ' Undo: the run's titles go, each species' number goes back by its one title, and the
        ' payroll detail rows that phase 3 marked get finProcMovIntFin = 0.
        VB6Methods.MsgBox6("Aguarde, removendo geração parcial em função do erro!", vbCritical, "Exclusão Geração Parcial")
        oMovFHea.ID_DATA_GERACAO = DataChave
        oMovFHea.ID_HORA_GERACAO = HoraChave
        oMovFHea.ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa
        ' Removes every header with this run's key.
        oMovFHea.RemoveChavePrinc()
        For x = 1 To iEspProc
            With oEspPag
                .CodEmpresa = "000"
                .CodEspecie = vtCodEspecieProc(x)
                .TotalSet = False
                .MontaSet()
                If .Retorno = 0 Then
                    ' Lowers the species' number by one, because each processed species used
                    ' exactly one number.
                    .InicNroSeqTitulo = Val(.InicNroSeqTitulo) - 1
                    .BuscaChave()
                    .Salva(2)
                End If
            End With
        Next x
        ' Resets the marks only when phase 3 had already read its rows.
        If Not dsetMarca Is Nothing Then sMarcaFolhas(dsetMarca, 0)
        Resume fim
    End Sub

End Class
