' Builds a per-cost-centre split of payroll financial lines for one competence month, and prints a
' report over the result. The user enters a competence; txeCompet_LostFocus stores it in
' llCompetencia and lsDtCompet. cmdBuscaFolhas_Click then lists that month's folhas in grCot, and
' the user marks rows by clicking, which puts the picOk picture in column 2. cmdGeraRateio_Click
' rebuilds the vt arrays from the marked rows, deletes stale RATEIO_CCUSTO rows, and walks the
' joined FICHAFINANC rows in dset. Each line's value is split over the MAPA_CUSTO percentages of
' its lotação through fGravaRateio, which reads dset's current row. Printing rebuilds the same
' arrays. It also uses the cost centre, structure and indicator that the PL1 picklist returned
' through PL1_Change.
Imports VB = Microsoft.VisualBasic
Imports VBLibrary

Friend Class f77ApropriaCCusto
    Inherits VB6Form

    ''' <summary>
    ''' Joined header/detail rows of the financial record being split; fGravaRateio takes every key
    ''' column from its current row, so it must stay positioned on the line being written.
    ''' </summary>
    Dim dset As ADODB.Recordset
    ''' <summary>
    ''' MAPA_CUSTO rows for the lotação of dset's current row; it is closed and reopened for every
    ''' financial line.
    ''' </summary>
    Dim dsetccg As ADODB.Recordset
    ''' <summary>
    ''' Competence as text; cmdGeraRateio_Click takes the year from its first four characters and
    ''' the month from its last two.
    ''' </summary>
    Dim lsDtCompet As String = ""
    ''' <summary>
    ''' Numeric competence compared directly in SQL and in the report formula; txeCompet_LostFocus
    ''' sets it to 0 when the field is empty.
    ''' </summary>
    Dim llCompetencia As Integer 'dataccg
    ''' <summary>
    ''' The five vt arrays are parallel and 1-based: slot i of each describes the i-th marked grid
    ''' row, and slot 0 is never filled.
    ''' </summary>
    Dim vtCodFolha() As String
    Dim vtDtInicVigencia() As Object
    Dim vtDtFimVigencia() As Object
    Dim vtTpFol() As Short
    Dim vtCaracFolha() As Short
    ''' <summary>
    ''' Shared SQL buffer: in cmdGeraRateio_Click it first holds the FROM/WHERE shared by the count
    ''' and the data query, and later the per-line MAPA_CUSTO clause.
    ''' </summary>
    Dim Sql As String = ""
    ''' <summary>
    ''' Cost centre code returned by picklist index 0; used only in the cost-centre branches of the
    ''' report filter.
    ''' </summary>
    Dim sCCusto As String = ""
    ''' <summary>
    ''' Value returned by picklist index 1; at print time CR_fNroPosCCu turns it into the number of
    ''' leading characters of sCCusto to match.
    ''' </summary>
    Dim nroPrm As Short

    ''' <summary>
    ''' Replaced by a fresh instance in Form_Load before any use.
    ''' </summary>
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios

    ''' <summary>
    ''' The control arrays are built in the listed order, not by suffix. So cmdPLst(1) is
    ''' cmdPLst_002, and opRes(0) and optOpc(0) are the _002 buttons. Index-based code elsewhere
    ''' relies on this order.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        cmdPLst = New VB6ControlArray(Of VB6CommandButton)(New VB6CommandButton() {cmdPLst_000, cmdPLst_002, cmdPLst_001})
        opRes = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opRes_002, opRes_001, opRes_000})
        optOpc = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {optOpc_002, optOpc_001, optOpc_000})
        opEstrCCu = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opEstrCCu_001, opEstrCCu_000})
        Me.ObjectIsInitializing = False
    End Sub

    ' duplica apostrofos para uso do valor como literal texto em SQL
    Private Function fSqlStr(ByVal pValor As Object) As String
        ' Concatenating with "" turns the value into text before quotes are doubled, e.g. D'água
        ' becomes D''água, so the value can sit inside a '...' SQL literal.
        fSqlStr = Replace("" & pValor, "'", "''")
    End Function

    ''' <summary>
    ''' Returns 1 when every lotação of company P_EmpLotac has at least one MAPA_CUSTO row, 0 when
    ''' one or more have none, and -1 when the query fails.
    ''' </summary>
    Private Function fVerVincLot() As Short
        On Error GoTo L1
        Dim sSql As String = ""

        sSql = "SELECT lotCodLotacao "
        sSql = sSql & " FROM LOTACAO "
        sSql = sSql & " WHERE lotCodEmpresa='" & fSqlStr(P_EmpLotac) & "'"
        sSql = sSql & " AND lotCodLotacao NOT IN "
        sSql = sSql & " (SELECT mapCodLotacao FROM MAPA_CUSTO "
        sSql = sSql & "  WHERE mapCodEmpresa='" & fSqlStr(P_EmpLotac) & "')"

        Dim rst As ADODB.Recordset = HSIS.BDConexao.Execute(sSql, , 0)

        ' The query lists only unmapped lotações, so an empty result means all are mapped.
        If rst.EOF Then fVerVincLot = 1 Else fVerVincLot = 0

L0:
        Exit Function
L1:
        oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. vinc. Lotação x CCusto")
        ' The caller treats -1 as "stop silently", because the error has already been shown here.
        fVerVincLot = -1
        Resume L0
    End Function

    ''' <summary>
    ''' Fills grCot with the folhas of the competence held in llCompetencia, one row per record that
    ''' o77ParametroCalculo yields. It then enables generation and the second tab. The competence
    ''' text is validated first, but the value actually used is the one txeCompet_LostFocus stored.
    ''' </summary>
    Private Sub cmdBuscaFolhas_Click() Handles cmdBuscaFolhas.Click
        On Error GoTo L1

        Dim lMaxLin As Short
        Dim nPrm As New o77ParametroCalculo
        nPrm.BD = HSIS.BDConexao
        nPrm.TipoBanco = HSIS.BDClasse

        Dim iTpFolha As Short

        ' An invalid competence shows the message and returns focus, leaving the grid and buttons
        ' unchanged.
        If oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.CR_CompetenciaInvalida Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            txeCompet.SetFocus()
            Exit Sub
        End If

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        ' Zera Grid
        grCot.Rows = 1
        ' Dropping to the header row discards earlier data rows; the row count is then restored in
        ' proportion to the grid height.
        grCot.Rows = grCot.Height / 230

        With nPrm
            .CodEmpresa = HSIS.CodEmpresa
            .DataCompetencia = llCompetencia
            .ValidFolha = 0
            .MontaSet()

            lMaxLin = 1

            ' MontaSet positions on the first record and LeProximo on the next; a non-zero Retorno
            ' ends the list.
            While .Retorno = 0
                grCot.Row = lMaxLin

                'carrega codigo
                grCot.Col = 0
                grCot.ColAlignment(0) = 2
                ' The literal dot splits the code into two two-digit parts, e.g. 305 shows as
                ' 03.05. Generation and printing rebuild 0305 from the text before the dot plus
                ' its last two characters.
                grCot.Text = VB6Methods.Format6(.CodFolha, "0#\.0#", 0, 0)

                'carrega nome da folha
                grCot.Col = 1
                grCot.Text = oModObj.CR_fGetNomeFolha(P_EmpTpFolha, .CodFolha)
                ' The folha type is needed to turn the numeric characteristic into its literal in
                ' column 5.
                iTpFolha = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, .CodFolha)

                'carrega check box
                grCot.Col = 2
                grCot.ColAlignment(2) = 2
                ' Column 2 carries no text; selection is shown only by the picture that
                ' grCot_Click sets.
                grCot.Text = ""

                ' inicio vigencia
                grCot.Col = 3
                grCot.ColAlignment(3) = 2
                grCot.Text = VB6Methods.Format6(.DtInicVigencia, "dd/mm/yyyy", 0, 0)
                ' fim Vigencia
                grCot.Col = 4
                grCot.ColAlignment(4) = 2
                grCot.Text = VB6Methods.Format6(.DtFimVigencia, "dd/mm/yyyy", 0, 0)
                'coluna carac folha
                grCot.Col = 5
                ' Column 5 shows the literal, and CR_fCaracFolhaNum turns it back into the number
                ' using the same folha type.
                grCot.Text = CR_fCaracFolhaLit(.CaracFolha, iTpFolha)

                lMaxLin = lMaxLin + 1
                ' The grid grows one row whenever the next row to fill would pass the end, so one
                ' spare row always stays after the last folha.
                If lMaxLin > grCot.Rows - 1 Then
                    grCot.Rows = lMaxLin + 1
                End If

                .LeProximo()
            End While
        End With

        ' lMaxLin still at 1 means no record was written, so the first data row shows the
        ' empty-table marker instead.
        If lMaxLin = 1 Then
            grCot.Row = 1
            grCot.Col = 1
            grCot.Text = "<tabela vazia>"
        End If

        grCot.Enabled = True
        cmdGeraRateio.Enabled = True
        ' Tab 1 stays disabled until a list has been loaded; txeCompet_Change disables it again
        ' when the competence is cleared.
        SSTab1.TabEnabled(1) = True ' ativa aba 2

        CRTBAR1.CR_SetBarra("0000001")

L0:
        ' Reached on both success and error, so the current cell, the cursor and nPrm are always
        ' reset.
        grCot.Row = 1
        grCot.Col = 0

        nPrm = Nothing
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

        Exit Sub
L1:
        oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Busca Folhas")
        Resume L0
    End Sub

    ''' <summary>
    ''' The indicator code and name pass to the modal f77Cotacao through globals, and its choice
    ''' comes back through the F_ globals. An empty F_DataCotacao clears all four fields, which
    ''' later makes printing ask for a quotation again.
    ''' </summary>
    Private Sub cmdCotacao_Click() Handles cmdCotacao.Click

        F_ratCodIndic = txCodIndic.Text
        F_ratNomeIndic = txNomeIndic.Text

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        ' The dialog is modal, so the following lines run only after it closes.
        f77Cotacao.Show(1, Nothing)

        If F_DataCotacao <> "" Then

            'Exibir data, valor, multiplicador e divisor no formulario.
            txeDataCotac.Text = VB6Methods.Format6(F_DataCotacao, "dd/mm/yyyy", 0, 0)

            txValorCotac.Text = VB6Methods.Format6(F_ValorCotacao, "#,###,##0.00", 0, 0)
            txMultiplCotac.Text = VB6Methods.Format6(F_MultCotacao, "#,###,##0.00", 0, 0)
            txDivisCotac.Text = VB6Methods.Format6(F_DivCotacao, "#,###,##0.00", 0, 0)

        Else

            txeDataCotac.Text = ""
            txValorCotac.Text = ""
            txMultiplCotac.Text = ""
            txDivisCotac.Text = ""

        End If

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Regenerates RATEIO_CCUSTO for the marked folhas of the current competence. It checks the
    ''' lotação mappings, collects the marked rows and confirms mismatches with the folha register.
    ''' It then deletes old rows, counts and reads the financial lines, and writes one row per
    ''' cost-centre share. The marked rows are read from grCot at click time, so unmarking a row
    ''' after a previous run leaves that run's rows only until the next cleanup.
    ''' </summary>
    Private Sub cmdGeraRateio_Click() Handles cmdGeraRateio.Click
        On Error GoTo L4

        ' -1 means the check itself failed and was already reported; 0 means an unmapped lotação
        ' exists, and its lines will later be skipped without any row written.
        Dim bRet As Short = fVerVincLot()

        If bRet = -1 Then Exit Sub

        If bRet = 0 Then
            Dim sMsg As String = "Há Lotação sem vinculação com Centro de Custo."
            sMsg = sMsg & " Você deseja cancelar e revisar as vinculações?"
            ' bRet is reused for the answer; with YesNo only Yes (cancel) or No (continue) can
            ' come back.
            bRet = VB6Methods.MsgBox6(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Crítica")
            ' Answering Yes cancels so the mappings can be reviewed. No continues
            ' anyway.
            If bRet = MsgBoxResult.Yes Then Exit Sub
        End If

        Dim iLin, lMaxLin As Short
        Dim iPos As Short
        Dim iPosPto As Short
        Dim sDet As String = ""
        Dim sAviso As String = ""

        ' The first pass only counts the marked rows so the arrays can be sized; spare rows
        ' without a code never carry the picture, because grCot_Click ignores them.
        lMaxLin = grCot.Rows - 1
        iLin = 0
        For iPos = 1 To lMaxLin
            grCot.Row = iPos
            grCot.Col = 2
            If grCot.CellPicture Is picOk.Picture Then
                iLin = iLin + 1
            End If
        Next iPos

        ReDim vtCodFolha(iLin)
        ReDim vtDtInicVigencia(iLin)
        ReDim vtDtFimVigencia(iLin)
        ReDim vtTpFol(iLin)
        ReDim vtCaracFolha(iLin)

        iLin = 0
        For iPos = 1 To lMaxLin
            grCot.Row = iPos
            grCot.Col = 2
            If grCot.CellPicture Is picOk.Picture Then
                iLin = iLin + 1
                ' carrega o codigo da folha
                grCot.Col = 0
                iPosPto = InStr(grCot.Text, ".")
                ' Rebuilds the stored code from the displayed one, e.g. 03.05 becomes 0305.
                vtCodFolha(iLin) = VB.Left(grCot.Text, iPosPto - 1) & VB.Right(grCot.Text, 2)
                ' carrega datas inicio e fim do periodo e caracteristica da folha
                grCot.Col = 3 'vigencia
                vtDtInicVigencia(iLin) = grCot.Text
                grCot.Col = 4 'fim vigencia
                vtDtFimVigencia(iLin) = grCot.Text
                grCot.Col = 5 'caracteristica
                ' The type is kept per folha because type 2 folhas are later matched without their
                ' validity dates.
                bRet = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(iLin)))
                vtTpFol(iLin) = bRet
                vtCaracFolha(iLin) = CR_fCaracFolhaNum(grCot.Text, bRet)

                ' When the register answers 2 for a marked folha, the user is told it is not
                ' flagged for rateio. Answering No abandons the whole run before anything has been
                ' deleted.
                If oModObj.CR_f77GetFolhaProcesso(5, "000", vtCodFolha(iLin)) = 2 Then
                    grCot.Col = 0
                    sDet = grCot.Text
                    grCot.Col = 1
                    sAviso = "A folha " & sDet & " - " & grCot.Text & " NÃO está assinalada no Cadastro de Folhas"
                    sAviso = sAviso & " como integrando a geração do Rateio! Prossegue assim mesmo?"
                    If VB6Methods.MsgBox6(sAviso, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Aviso") <> MsgBoxResult.Yes Then Exit Sub
                End If
            Else
                grCot.Col = 0
                ' Rows with an empty code are the spare rows and are skipped; unmarked real folhas
                ' get the opposite check, which fires when the register answers 1.
                If grCot.Text <> "" Then
                    iPosPto = InStr(grCot.Text, ".")
                    sDet = VB.Left(grCot.Text, iPosPto - 1) & VB.Right(grCot.Text, 2)
                    If oModObj.CR_f77GetFolhaProcesso(5, "000", sDet) = 1 Then
                        grCot.Col = 0
                        sDet = grCot.Text
                        grCot.Col = 1
                        sAviso = "A folha " & sDet & " - " & grCot.Text & " está assinalada no Cadastro de Folhas"
                        sAviso = sAviso & " como integrando a geração do Rateio! Prossegue assim mesmo?"
                        If VB6Methods.MsgBox6(sAviso, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Aviso") <> MsgBoxResult.Yes Then Exit Sub
                    End If
                End If
            End If
            VB6Methods.DoEvents6()
        Next iPos

        ' Every row unmarked means nothing to generate, so the run ends with a message and no
        ' deletions.
        If iLin = 0 Then
            bRet = oErr.CR_Msg(267, vbCritical, "Crítica")
            Exit Sub
        End If

        VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        oAudit.CR_Registra("Cálc. Apropriação por Centro de Custo")

        Dim iAno, iMes As Short
        Dim sAnoMesAux As Integer
        Dim sSql As String = ""

        ' Computes the month before the competence; a January competence rolls back to month 12 of
        ' the previous year.
        iAno = Microsoft.VisualBasic.Left(lsDtCompet, 4)
        iMes = Microsoft.VisualBasic.Right(lsDtCompet, 2)

        iMes = iMes - 1
        If iMes = 0 Then
            iMes = 12
            iAno = iAno - 1
        End If
        ' Year and two-digit month are concatenated into a yyyymm integer, so the numeric
        ' comparison below follows calendar order.
        sAnoMesAux = iAno & VB6Methods.Format6(iMes, "0#", 0, 0)
        ' Removes the company's rows older than the previous month, so only the current and
        ' previous competences survive.
        Sql = "DELETE FROM RATEIO_CCUSTO WHERE rtcCodEmpresa = '" & fSqlStr(HSIS.CodEmpresa) & "' and rtcDataCompet < " & sAnoMesAux
        HSIS.BDConexao.Execute(Sql, , -1)

        ' Clears earlier results for each selected folha in this competence, so a rerun replaces
        ' rows instead of adding duplicates.
        For iLin = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
            Sql = "DELETE FROM RATEIO_CCUSTO WHERE rtcCodEmpresa = '" & fSqlStr(HSIS.CodEmpresa) & "'"
            Sql &= " AND rtcTipoFolhaSecund = '" & fSqlStr(vtCodFolha(iLin)) & "'"
            Sql &= " AND rtcDtInicVigencia = " & oLib.CR_FormatData(CStr(vtDtInicVigencia(iLin)), HSIS.BDClasse)
            Sql &= " AND rtcCaracFolha = " & vtCaracFolha(iLin)
            Sql &= " AND rtcDataCompet = " & llCompetencia
            HSIS.BDConexao.Execute(Sql, , -1)
        Next iLin

        ' Shared FROM/WHERE used first for the count and then for the data query; the header and
        ' detail rows are joined on all six key columns.
        Sql = "FROM FICHAFINANC_HEADER, FICHAFINANC_DETALHE"
        Sql &= " WHERE fihCodEmpresa='" & fSqlStr(HSIS.CodEmpresa) & "'"
        Sql &= " AND fihCodPessoa = finCodPessoa"
        Sql &= " AND fihDataCompet = finDataCompet"
        Sql &= " AND fihTipoFolha = finTipoFolha"
        Sql &= " AND fihTipoFolhaSecund = finTipoFolhaSecund"
        Sql &= " AND fihDtInicVigencia = finDtInicVigencia"
        Sql &= " AND fihCaracFolha = finCaracFolha"
        Sql &= " AND fihDataCompet = " & llCompetencia

        ' The first folha opens "AND ((", each later one adds "OR (", and the final ")" closes the
        ' group. Two folhas give AND ((A…) OR (B…)). Type 2 folhas match on code and
        ' characteristic only, without validity dates.
        For iLin = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
            If iLin = 1 Then
                If vtTpFol(iLin) <> 2 Then
                    Sql &= " AND ((fihTipoFolhaSecund = '" & fSqlStr(vtCodFolha(iLin)) & "'"
                    Sql &= " AND fihDtInicVigencia = " & oLib.CR_FormatData(CStr(vtDtInicVigencia(iLin)), HSIS.BDClasse)
                    Sql &= " AND fihDtFimVigencia = " & oLib.CR_FormatData(CStr(vtDtFimVigencia(iLin)), HSIS.BDClasse)
                    Sql &= " AND finCaracFolha = " & vtCaracFolha(iLin) & ")"
                Else
                    Sql &= " AND ((fihTipoFolhaSecund = '" & fSqlStr(vtCodFolha(iLin)) & "'"
                    Sql &= " AND fihCaracFolha = " & vtCaracFolha(iLin) & ")"
                End If
            Else
                If vtTpFol(iLin) <> 2 Then
                    Sql &= " OR (fihTipoFolhaSecund = '" & fSqlStr(vtCodFolha(iLin)) & "'"
                    Sql &= " AND fihDtInicVigencia = " & oLib.CR_FormatData(CStr(vtDtInicVigencia(iLin)), HSIS.BDClasse)
                    Sql &= " AND fihDtFimVigencia = " & oLib.CR_FormatData(CStr(vtDtFimVigencia(iLin)), HSIS.BDClasse)
                    Sql &= " AND finCaracFolha = " & vtCaracFolha(iLin) & ")"
                Else
                    Sql &= " OR (fihTipoFolhaSecund = '" & fSqlStr(vtCodFolha(iLin)) & "'"
                    Sql &= " AND fihCaracFolha = " & vtCaracFolha(iLin) & ")"
                End If
            End If
        Next iLin

        ' At least one folha is always present here, because iLin = 0 returned earlier, so the
        ' group is always closed.
        If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
            Sql &= ")"
        End If

        sSql = "SELECT Count(*) AS C " & Sql
        Dim iReg As Integer = 0
        dset = HSIS.BDConexao.Execute(sSql, , 0)
        ' "0" & value yields text such as 0123, which becomes the integer 123; a null count gives
        ' "0", which becomes 0.
        If Not dset.EOF Then iReg = 0 & dset.Fields("c").Value

        VB6Methods.DoEvents6()

        ' No financial lines: stop with a message. The deletions above are kept.
        If iReg = 0 Then
            bRet = oErr.CR_Msg(16, vbCritical, "Crítica")
            VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If

        Dim sBarra As Single
        ' Percent of progress per line, e.g. 400 lines give 0.25 each, so the bar reaches 100 on
        ' the last one.
        sBarra = 100 / iReg

        Dim iRegInc As Integer = 0

        sSql = "SELECT * " & Sql
        sSql &= " ORDER BY finCodPessoa, finCodigoRubrica"
        dset.Close()
        dset = HSIS.BDConexao.Execute(sSql, , 0)

        bRet = CR_fSetProgresso("Cálculo da Apropriação...", 2, "Inicializando... ", "", 0)

        While Not dset.EOF
            ' Mappings are looked up under P_EmpLotac, which may differ from the payroll company
            ' HSIS.CodEmpresa.
            Sql = "FROM MAPA_CUSTO"
            Sql &= " WHERE mapCodEmpresa = '" & fSqlStr(P_EmpLotac) & "'"
            Sql &= " AND mapCodLotacao = '" & fSqlStr(dset.Fields("fihCodLotacao").Value) & "'"
            sSql = "SELECT Count(*) AS C " & Sql
            ' The previous line's mapping recordset must be closed before the variable is reused.
            If dsetccg IsNot Nothing AndAlso dsetccg.State <> ADODB.ObjectStateEnum.adStateClosed Then dsetccg.Close()
            dsetccg = HSIS.BDConexao.Execute(sSql, , 0)
            Dim iCcg As Short

            'retirada verificação Lotacao sem mapeamento(distribuição 100% centro de custo da filial)
            'Uma Lotação não mapeada para Centro de Custo distribuia os valores inteiros para centros de custo
            'erradamente

            iCcg = dsetccg.Fields("c").Value
            ' A line whose lotação has no mapping writes nothing and moves straight to progress
            ' and the next line.
            If iCcg = 0 Then
                GoTo L2
            Else
                sSql = "SELECT * " & Sql
                dsetccg.Close()
                dsetccg = HSIS.BDConexao.Execute(sSql, , 0)
            End If

            ' iContaCcu numbers the mappings, and dControleRatMon sums the shares already written,
            ' for the remainder rule below.
            Dim iContaCcu As Short = 0
            Dim dControleRatMon As Double = 0

            While Not dsetccg.EOF
                iContaCcu = iContaCcu + 1
                Dim dCalcTotMon As Double
                ' The last mapping takes the line value minus the shares already written,
                ' regardless of its own percentage, so the written shares add up exactly to the
                ' line value. For a 100.00 line whose earlier shares total 66.66, the last gets
                ' 33.34. This depends on iCcg matching the row count of the SELECT *, which uses
                ' the same WHERE.
                If iContaCcu = iCcg Then
                    dCalcTotMon = CDbl(oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value)) - dControleRatMon
                    ' The reference value is not split; every cost centre receives the full
                    ' finValorReferencia.
                    If fGravaRateio(dsetccg.Fields("mapCodCentroCusto").Value, dset.Fields("finCodigoRubrica").Value, CDbl(dset.Fields("finValorReferencia").Value), dCalcTotMon) = -1 Then GoTo L3
                    GoTo L1
                End If
                Dim dCalcMon As Double
                ' The share is the line value times mapParticipacao/100, cut to two decimals by
                ' CR_fTrunca before it is written and added to the running total.
                dCalcMon = CDbl(oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value)) * (CDbl(oLib.CR_fFormataValor("" & dsetccg.Fields("mapParticipacao").Value)) / 100)
                dCalcTotMon = oLib.CR_fTrunca(dCalcMon, 2)
                dControleRatMon = dControleRatMon + dCalcTotMon

                ' A failed insert ends the whole run at L3; rows already inserted in this run stay
                ' in the table.
                If fGravaRateio(dsetccg.Fields("mapCodCentroCusto").Value, dset.Fields("finCodigoRubrica").Value, CDbl(dset.Fields("finValorReferencia").Value), dCalcTotMon) = -1 Then GoTo L3

L1:
                dsetccg.MoveNext()
                VB6Methods.DoEvents6()
            End While

L2:
            iRegInc = iRegInc + 1
            ' Progress moves once per financial line, including lines skipped for lack of mapping.
            bRet = CR_fSetProgresso("Cálculo da Apropriação...", 1, "Processando...", "", iRegInc * sBarra)
            dset.MoveNext()

            VB6Methods.DoEvents6()
        End While

' Common exit for normal end, insert failure and error handling: closes the progress display and
' restores the cursor.
L3:
        CR_sResetProgresso()
        VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault

        Exit Sub

' When CR_TrataErros answers 4, the failing statement runs again; 5 continues after it; any other
' answer leaves through L3.
L4:
        bRet = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Cálculo Rateio")
        Select Case bRet
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        Resume L3
        Resume
    End Sub

    ''' <summary>
    ''' Inserts one RATEIO_CCUSTO row. Branch, person, folha keys, dates, characteristic and payment
    ''' date come from dset's current row, and the cost centre, rubric and both values come from the
    ''' caller. Returns 0 on success and -1 when the error handler does not retry or skip.
    ''' </summary>
    Private Function fGravaRateio(ByVal pCodCentroCusto As String, ByVal pCodRubrica As Short, ByVal pValorReferencia As Double, ByVal pValorMonetario As Double) As Short
        On Error GoTo L1
        Dim sSql As String = ""

        sSql = "INSERT INTO RATEIO_CCUSTO("
        sSql &= " rtcCodEmpresa,"
        sSql &= " rtcNroFilial,"
        sSql &= " rtcCodCentroCusto,"
        sSql &= " rtcCodPessoa,"
        sSql &= " rtcTipoFolha,"
        sSql &= " rtcTipoFolhaSecund,"
        sSql &= " rtcDataCompet,"
        sSql &= " rtcDtInicVigencia,"
        sSql &= " rtcDtFimVigencia,"
        sSql &= " rtcCaracFolha,"
        sSql &= " rtcCodigoRubrica,"
        sSql &= " rtcValorReferencia,"
        sSql &= " rtcValorMonetario,"
        sSql &= "rtcDataPagto)"
        sSql &= " VALUES ("
        sSql &= "'" & fSqlStr(HSIS.CodEmpresa) & "',"
        sSql &= dset.Fields("fihNroFilial").Value & ","
        sSql &= "'" & fSqlStr(pCodCentroCusto) & "',"
        sSql &= dset.Fields("finCodPessoa").Value & ","

        sSql &= "'" & fSqlStr(dset.Fields("finTipoFolha").Value) & "',"
        sSql &= "'" & fSqlStr(dset.Fields("finTipoFolhaSecund").Value) & "',"
        sSql &= dset.Fields("finDataCompet").Value & ","

        ' A blank date is written as SQL NULL; other dates are formatted for the database kind in
        ' HSIS.BDClasse.
        If Trim(dset.Fields("finDtInicVigencia").Value) = "" Then
            sSql &= "NULL,"
        Else
            sSql &= oLib.CR_FormatDataEdit(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse, "") & ","
        End If

        If Trim(dset.Fields("finDtFimVigencia").Value) = "" Then
            sSql &= "NULL,"
        Else
            sSql &= oLib.CR_FormatDataEdit(dset.Fields("finDtFimVigencia").Value, HSIS.BDClasse, "") & ","
        End If

        sSql &= dset.Fields("finCaracFolha").Value & ","

        sSql &= pCodRubrica & ","
        ' Both amounts pass through CR_DesformatVlr before being placed in the statement as
        ' unquoted literals.
        sSql &= oLib.CR_DesformatVlr(pValorReferencia) & ","
        sSql &= oLib.CR_DesformatVlr(pValorMonetario) & ","

        If Trim(dset.Fields("fihDataPagto").Value) = "" Then
            sSql &= "NULL)"
        Else
            sSql &= oLib.CR_FormatDataEdit(dset.Fields("fihDataPagto").Value, HSIS.BDClasse, "") & ")"
        End If
        HSIS.BDConexao.Execute(sSql, , -1)

        fGravaRateio = 0
L0:
        Exit Function
L1:
        ' Same retry/skip/abort choice as in cmdGeraRateio_Click; only the abort path returns -1.
        Dim bErro As Short = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Inclusão de Ocorrência")
        Select Case bErro
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        fGravaRateio = -1
        Resume L0
    End Function

    ''' <summary>
    ''' Sets up the shared PL1 picklist for one lookup and opens it. The chosen code and name come
    ''' back in PL1_Change, which uses the same Indice to tell the lookups apart.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        PL1.Tipo = 0
        ' Indice is echoed back by PL1_Change, so it must match the Case numbers both here and
        ' there.
        PL1.Indice = Index

        Select Case Index

            Case 0

                PL1.Titulo = "Centro de Custo"

                PL1.Campo1 = "ccuCodCentroCusto"
                PL1.Campo2 = "ccuDenominacao"

                ' CENTRO CUSTO 
                PL1.Sql = "CENTRO_CUSTO WHERE ccuCodEmpresa='" & fSqlStr(P_EmpCCusto) & "'"
                PL1.SqlOrdCod = "ORDER BY ccuCodCentroCusto ASC"
                PL1.SqlOrdAlfa = "ORDER BY ccuDenominacao ASC"

            Case 1

                PL1.Titulo = "Estrutura Centro de Custo"

                PL1.Campo1 = "escCentrCusNroSeql"
                PL1.Campo2 = "escCentrCusDenominacao"

                ' ESTRUTURA DN CENTRO DE CUSTO 
                PL1.Sql = "ESTRUTURA_CENTRO_CUSTO"
                PL1.SqlOrdCod = "ORDER BY escCentrCusNroSeql ASC"

            Case 2

                PL1.Titulo = "Indic. Econômicos"

                PL1.Campo1 = "iecCodIndicEconomico"
                PL1.Campo2 = "iecDenominacao"

                ' IECONOMICOS
                PL1.Sql = "INDIC_ECONOMICO"
                PL1.SqlOrdCod = "ORDER BY iecCodIndicEconomico ASC"

        End Select

        PL1.Ativa()

    End Sub

    ''' <summary>
    ''' SAI closes the form. IMPRIME builds the report filter from the single marked folha, the
    ''' filial and cost-centre options and the quotation rate, then runs the report.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo L3

        Dim nPrm As Short
        Dim vTaxa As Double
        Dim iLin As Short
        Dim lMaxLin As Short
        Dim iPos As Short
        Dim iPosPto As Short
        Dim iTpFolha As Short
        Dim sSelFormula As String = ""
        Select Case button.Key
            Case "SAI"
                VB6Methods.Unload6(Me)
                Exit Sub
            Case "IMPRIME"

                ' nPrm is set only when opEstrCCu(1) is chosen, where it gives the prefix length
                ' used in the cost-centre filter below.
                If opEstrCCu(1).Value Then nPrm = oModObj.CR_fNroPosCCu(nroPrm)

                lMaxLin = grCot.Rows - 1
                iLin = 0
                For iPos = 1 To lMaxLin
                    grCot.Row = iPos
                    grCot.Col = 2
                    If grCot.CellPicture Is picOk.Picture Then
                        iLin = iLin + 1
                    End If
                Next iPos
                ' Printing accepts one marked folha at most, so the folha loop below runs once.
                If iLin > 1 Then
                    oErr.CR_Msg(272, vbCritical, "Crítica")
                    Exit Sub
                End If

                ReDim vtCodFolha(iLin)
                ReDim vtDtInicVigencia(iLin)
                ReDim vtDtFimVigencia(iLin)
                ReDim vtTpFol(iLin)
                ReDim vtCaracFolha(iLin)

                iLin = 0
                For iPos = 1 To lMaxLin
                    grCot.Row = iPos
                    grCot.Col = 2
                    If grCot.CellPicture Is picOk.Picture Then
                        iLin = iLin + 1
                        ' carrega o codigo da folha
                        grCot.Col = 0
                        iPosPto = InStr(grCot.Text, ".")
                        vtCodFolha(iLin) = VB.Left(grCot.Text, iPosPto - 1) & VB.Right(grCot.Text, 2)
                        ' carrega datas inicio e fim do periodo e caracteristica da folha
                        grCot.Col = 3 'vigencia
                        vtDtInicVigencia(iLin) = grCot.Text
                        grCot.Col = 4 'fim vigencia
                        vtDtFimVigencia(iLin) = grCot.Text
                        grCot.Col = 5 'caracteristica
                        iTpFolha = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim(vtCodFolha(iLin)))
                        vtTpFol(iLin) = iTpFolha
                        vtCaracFolha(iLin) = CR_fCaracFolhaNum(grCot.Text, iTpFolha)
                    End If
                Next iPos

                If iLin = 0 Then
                    oErr.CR_Msg(267, vbCritical, "Crítica")
                    Exit Sub
                End If

                ' The rate defaults to 1. With an indicator chosen it is value × multiplier /
                ' divisor, e.g. 2.50 × 100 / 1 = 250, and is passed to the report as Cotacao.
                vTaxa = 1
                If Trim(txCodIndic.Text) <> "" Then
                    ' With an indicator chosen, all four quotation fields must be filled, and the
                    ' date must be valid, before printing.
                    If Not VB6Methods.IsDate6(txeDataCotac.Text) Or Trim(txValorCotac.Text) = "" Or Trim(txMultiplCotac.Text) = "" Or Trim(txDivisCotac.Text) = "" Then
                        oErr.CR_Msg(273, vbInformation, "Crítica")
                        cmdCotacao.SetFocus()
                        Exit Sub
                    Else
                        vTaxa = ((CDbl(txValorCotac.Text) * CDbl(txMultiplCotac.Text)) / CDbl(txDivisCotac.Text))
                    End If
                End If

                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

                Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)

                '**********************************
                'Verifica opção de critério de Filial
                '**********************************
                If optOpc(0).Value = True Then
                    ' Whole company. The in [code, ''] terms also accept folha-type and rubric
                    ' rows whose company code is empty.
                    sSelFormula = "{RATEIO_CCUSTO.rtcCodEmpresa} = '" & HSIS.CodEmpresa & "' and {TIPOFOLHA.tflCodEmpresa} in ['" & P_EmpTpFolha & "', ''] and {RUBRICA.rubCodEmpresa} in ['" & P_EmpRubrica & "', '']"

                ElseIf optOpc(1).Value = True Then
                    ' Val keeps only the leading number of the combo text as the filial number.
                    sSelFormula = "{RATEIO_CCUSTO.rtcCodEmpresa} = '" & HSIS.CodEmpresa & "' and {RATEIO_CCUSTO.rtcNroFilial} = " & Val(cbFilial.Text) & " and {TIPOFOLHA.tflCodEmpresa} in ['" & P_EmpTpFolha & "', ''] and {RUBRICA.rubCodEmpresa} in ['" & P_EmpRubrica & "', '']"

                Else
                    If opEstrCCu(0).Value = True Then ' todo  o centro de custo
                        ' One cost centre: exact match on the code chosen in the picklist.
                        sSelFormula = "{RATEIO_CCUSTO.rtcCodEmpresa} = '" & HSIS.CodEmpresa & "' and {RATEIO_CCUSTO.rtcNroFilial} = " & Val(cbFilial.Text) & " and {RATEIO_CCUSTO.rtcCodCentroCusto} = '" & sCCusto & "' and {TIPOFOLHA.tflCodEmpresa} in ['" & P_EmpTpFolha & "', ''] and {RUBRICA.rubCodEmpresa} in ['" & P_EmpRubrica & "', ''] and {CENTRO_CUSTO.ccuCodEmpresa} in ['" & P_EmpCCusto & "', '']"
                    Else
                        ' Structure level: match cost centres that start with the first nPrm
                        ' characters of sCCusto, e.g. nPrm 4 and 123456 give 1234.
                        sSelFormula = "{RATEIO_CCUSTO.rtcCodEmpresa} = '" & HSIS.CodEmpresa & "' and {RATEIO_CCUSTO.rtcNroFilial} = " & Val(cbFilial.Text) & " and {TIPOFOLHA.tflCodEmpresa} in ['" & P_EmpTpFolha & "', ''] and {RUBRICA.rubCodEmpresa} in ['" & P_EmpRubrica & "', ''] and {CENTRO_CUSTO.ccuCodEmpresa} in ['" & P_EmpCCusto & "', '']"
                        '********************************
                        'Trunca centro de custo 
                        '********************************
                        sSelFormula = sSelFormula & " AND {RATEIO_CCUSTO.rtcCodCentroCusto} startswith '" & Microsoft.VisualBasic.Left(sCCusto, nPrm) & "'"
                    End If
                End If


                sSelFormula = sSelFormula & " AND {RATEIO_CCUSTO.rtcDataCompet} = " & llCompetencia

                ' Mirrors the generation filter. Dates are rebuilt as Date(y,m,d) from the grid
                ' text, and type 2 folhas again skip the date conditions.
                For iLin = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
                    If iLin = 1 Then
                        sSelFormula = sSelFormula & " AND (({RATEIO_CCUSTO.rtcTipoFolhaSecund} = '" & vtCodFolha(iLin) & "'"
                        If vtTpFol(iLin) <> 2 Then
                            sSelFormula = sSelFormula & " AND {RATEIO_CCUSTO.rtcDtInicVigencia} = Date(" & Year(CDate(vtDtInicVigencia(iLin))) & "," & Month(CDate(vtDtInicVigencia(iLin))) & "," & Day(CDate(vtDtInicVigencia(iLin))) & ")"
                            sSelFormula = sSelFormula & " AND {RATEIO_CCUSTO.rtcDtFimVigencia} = Date(" & Year(CDate(vtDtFimVigencia(iLin))) & "," & Month(CDate(vtDtFimVigencia(iLin))) & "," & Day(CDate(vtDtFimVigencia(iLin))) & ")"
                        End If
                        sSelFormula = sSelFormula & " AND {RATEIO_CCUSTO.rtcCaracFolha} = " & vtCaracFolha(iLin) & ")"
                    Else
                        sSelFormula = sSelFormula & " OR ({RATEIO_CCUSTO.rtcTipoFolhaSecund} = '" & vtCodFolha(iLin) & "'"
                        If vtTpFol(iLin) <> 2 Then
                            sSelFormula = sSelFormula & " AND {RATEIO_CCUSTO.rtcDtInicVigencia} = Date(" & Year(CDate(vtDtInicVigencia(iLin))) & "," & Month(CDate(vtDtInicVigencia(iLin))) & "," & Day(CDate(vtDtInicVigencia(iLin))) & ")"
                            sSelFormula = sSelFormula & " AND {RATEIO_CCUSTO.rtcDtFimVigencia} = Date(" & Year(CDate(vtDtFimVigencia(iLin))) & "," & Month(CDate(vtDtFimVigencia(iLin))) & "," & Day(CDate(vtDtFimVigencia(iLin))) & ")"
                        End If
                        sSelFormula = sSelFormula & " AND {RATEIO_CCUSTO.rtcCaracFolha} = " & vtCaracFolha(iLin) & ")"
                    End If
                Next iLin

                If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
                    sSelFormula = sSelFormula & ")"
                End If

                Report1.SelectionFormula = sSelFormula

                ' Quotes in the company name are doubled so it stays one literal inside the
                ' formula.
                Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
                Report1.SetFormula("DtCompetAux= '" & llCompetencia & "'", 1)
                Report1.SetFormula("Cotacao= " & oLib.CR_DesformatVlr(CStr(vTaxa)), 2)

                ' The report file follows opRes. Slots 3 to 5 are emptied when unused, because
                ' Report1 lives across clicks and would otherwise keep values from a previous
                ' print.
                If opRes(0).Value = True Then ' empresa
                    Report1.ReportFileName = CR_f76MontaNomeExterno("rrrcem", False, 0)
                    Report1.SetFormula("", 3)
                    Report1.SetFormula("", 4)
                    Report1.SetFormula("", 5)
                ElseIf opRes(1).Value = True Then ' filial
                    Report1.ReportFileName = CR_f76MontaNomeExterno("rrrcfl", False, 0)
                    Report1.SetFormula("", 3)
                    Report1.SetFormula("", 4)
                    Report1.SetFormula("", 5)
                Else
                    Report1.ReportFileName = CR_f76MontaNomeExterno("rrrccc", False, 0)
                    ' EstrCCu 2 also passes the prefix length and the structure name chosen in the
                    ' picklist.
                    If opEstrCCu(0).Value = True Then
                        Report1.SetFormula("EstrCCu= 1", 3)
                        Report1.SetFormula("", 4)
                        Report1.SetFormula("", 5)
                    Else
                        Report1.SetFormula("EstrCCu= 2", 3)
                        Report1.SetFormula("NroPosCCU= " & nPrm, 4)
                        Report1.SetFormula("NomeEstrCCu= '" & txSubDvCCu.Text & "'", 5)
                    End If
                End If

                ' A false result from Action(1) is reported with the report's own error code and
                ' message.
                If Report1.Action(1) = False Then
                    iPos = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
                End If
        End Select

L2:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

        Exit Sub
L3:
        ' Any error is shown, then execution continues at L2 so the cursor is restored.
        iPos = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume L2
    End Sub

    ''' <summary>
    ''' Prepares the report object, the six-column grid with its header row and the filial list; the
    ''' second tab stays disabled until folhas are loaded.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load
        Dim Me2 As VB6Form = Me
        setaHelpContextID(Me2)

        Me.Icon = CType(FMDI, VB6Form).Icon
        Me.Top = 45
        Me.Left = 45

        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR_s77SetRPreviewDim(Report1, "Apropriação por Centro de Custo")

        SSTab1.TabEnabled(1) = False

        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0000002")

        ' Row 0 holds the column titles; data rows start at 1, which every grid loop assumes.
        grCot.Rows = grCot.Height / 235
        grCot.Cols = 6
        grCot.ColWidth(0) = 750
        grCot.ColWidth(1) = 4120
        grCot.ColWidth(2) = 375
        grCot.ColWidth(3) = 1245
        grCot.ColWidth(4) = 1245
        grCot.ColWidth(5) = 895
        grCot.FixedAlignment(0) = 2
        grCot.FixedAlignment(1) = 2
        grCot.FixedAlignment(2) = 2
        grCot.FixedAlignment(3) = 2
        grCot.FixedAlignment(4) = 2
        grCot.FixedAlignment(5) = 2
        grCot.Row = 0 : grCot.Col = 0 : grCot.Text = "Folha"
        grCot.Col = 1 : grCot.Text = "Denominação"
        grCot.Col = 2 : grCot.Text = "?"
        grCot.Col = 3 : grCot.Text = "Inic. Vig."
        grCot.Col = 4 : grCot.Text = "Fim Vig."
        grCot.Col = 5 : grCot.Text = "Carac."

        oModObj.CR_sCarregaFiliais(cbFilial, 0)

        ' Whole cost centre is the default structure option.
        opEstrCCu(0).Value = True

        ' Balanced by the decrement in Form_Unload.
        I_ProcGeracaoAtivo += 1

    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        ' Errors are ignored from here on, so closing recordsets that were never opened, or are
        ' Nothing, does not stop the cleanup or the counter decrement.
        On Error Resume Next

        dset.Close()
        dset = Nothing
        dsetccg.Close()
        dsetccg = Nothing
        Sql = ""

        VB6Methods.DoEvents6()
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

        I_ProcGeracaoAtivo -= 1

    End Sub

    ''' <summary>
    ''' Toggles the marker picture in column 2 of the clicked row, but only for rows that hold a
    ''' folha code. Generation and printing detect a mark by comparing the cell picture with
    ''' picOk.Picture using Is.
    ''' </summary>
    Private Sub grCot_Click() Handles grCot.Click
        'Controla exibicao da figura "V"
        grCot.Col = 0
        If grCot.Text <> "" Then
            grCot.Col = 2
            If grCot.CellPicture Is picOk.Picture Then
                grCot.CellPicture = VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
            Else
                grCot.CellPicture = picOk.Picture
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restricts the report level to one at least as detailed as the filter: a whole-company filter
    ''' allows any level, filial excludes company, and cost centre allows only cost-centre level.
    ''' Each choice also selects its matching level.
    ''' </summary>
    Private Sub optOpc_Click(ByRef Index As Short)
        If Index = 0 Then
            opRes(0).Enabled = True : opRes(1).Enabled = True : opRes(2).Enabled = True
            opRes(0).Value = True
        End If
        If Index = 1 Then
            opRes(0).Enabled = False : opRes(1).Enabled = True : opRes(2).Enabled = True
            opRes(1).Value = True
        End If
        If Index = 2 Then
            opRes(0).Enabled = False : opRes(1).Enabled = False : opRes(2).Enabled = True
            opRes(2).Value = True
        End If
    End Sub

    ''' <summary>
    ''' Receives the picklist result. Retorno1 is taken as the code and Retorno2 as the name, and
    ''' Indice tells which lookup was answered.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        If Not Status Then
            ' rejeitado
            If Indice = 0 Then
                ' Without a cost centre the cost-centre filter option cannot be chosen; a valid
                ' pick in Case 0 enables it again.
                optOpc(2).Enabled = False
                txNomeCentroCusto.Text = ""
            ElseIf Indice = 2 Then
                ' Dropping the indicator also clears and disables the quotation, so printing falls
                ' back to a rate of 1.
                txCodIndic.Text = ""
                txNomeIndic.Text = ""
                cmdCotacao.Enabled = False
                txeDataCotac.Text = ""
                txValorCotac.Text = ""
                txMultiplCotac.Text = ""
                txDivisCotac.Text = ""
            End If
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If

        Select Case Indice

            Case 0
                sCCusto = CStr(PL1.Retorno1)
                txNomeCentroCusto.Text = CStr(PL1.Retorno2)
                optOpc(2).Enabled = True

            Case 1
                nroPrm = CShort(PL1.Retorno1)
                txSubDvCCu.Text = CStr(PL1.Retorno2)

            Case 2
                txCodIndic.Text = CStr(PL1.Retorno1)
                txNomeIndic.Text = CStr(PL1.Retorno2)
                cmdCotacao.Enabled = True

        End Select

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError

        ' The cursor is reset here too, because cmdPlst_Click set the hourglass before opening the
        ' picklist.
        oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Emptying the competence disables generation and the second tab and clears the list; the
    ''' stored competence changes only on LostFocus.
    ''' </summary>
    Private Sub txeCompet_Change() Handles txeCompet.Change

        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) = "" Then
            SSTab1.TabEnabled(1) = False
            cmdGeraRateio.Enabled = False
            With grCot
                ' Zera Grid
                .Rows = 1
                .Rows = .Height / 230
            End With
        End If

    End Sub

    ''' <summary>
    ''' Copies the field into both the numeric and text forms; an empty field gives 0 and "".
    ''' </summary>
    Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If

    End Sub

End Class
