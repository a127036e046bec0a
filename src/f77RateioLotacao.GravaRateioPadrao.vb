' Backs a payroll-allocation form: it saves per-rubric amounts into RATEIO_LOTAC, fills the
' pick-list control for lotação, GRPS, lotação structure or economic indicators, hands one checked
' payroll row to the payment-receipt screen, and dispatches toolbar buttons. Which code goes into
' rtlCodLotacao comes from iMetodoRateio, 1 meaning lotação and anything else GRPS, both when
' saving and when picking. Key values for saving are read from the current record of dset, so it
' must be positioned on the right payroll row first. Receipt data reaches f77ReciboPagtoImp only
' through the RT_ module variables set here.
Partial Friend Class f77RateioLotacao
    Inherits VBLibrary.VB6Form

    '-----------------------------------------------------------------------------------------------------
    '   Função que grava Rateio Padrao (ENTRADA/SAIDA)
    '-----------------------------------------------------------------------------------------------------
    Private Function fGravaRateioPadrao(ByRef pCodLotacao As String, ByRef pCodRubrica As Int32, ByRef pValorReferencia As Double, ByRef pValorMonetario As Double) As Int16

        On Error GoTo TrataErro            ' Prepara rotina de erro

        ' Holds the lookup result and stays open into the insert/update branch, because the update
        ' reads the stored amounts from it. It is closed at Label2.
        Dim AdoRubr As ADODB.Recordset
        ' The "?" placeholders are positional, so values must be added in exactly the order their
        ' "?" appears in Sql. Filial, pessoa, competência, vigência, caracter folha and rubrica go
        ' straight into the text instead.
        Dim vtParam As New List(Of String)

        '------------------------------------------------------------------------------
        ' Inclusao de novo registro
        '------------------------------------------------------------------------------
        Sql = "SELECT *"
        Sql = Sql & " FROM RATEIO_LOTAC"
        Sql = Sql & " WHERE rtlCodEmpresa = ?"
        vtParam.Add("" & HSIS.CodEmpresa)
        Sql = Sql & " AND rtlNroFilial = " & dset.Fields("fihNroFilial").Value

        ' Both branches emit the same clause and differ only in the fallback: the argument is used
        ' unless, trimmed, it equals the fixed string of X characters. In that case fihCodLotacao
        ' is used for method 1 and fihCodGRPS otherwise.
        If iMetodoRateio = 1 Then 'Rateio por lotacao
            Sql = Sql & " AND rtlCodLotacao = ?"
            vtParam.Add("" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dset.Fields("fihCodLotacao").Value))
        Else
            Sql = Sql & " AND rtlCodLotacao = ?"
            vtParam.Add("" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dset.Fields("fihCodGRPS").Value))
        End If

        Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
        Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
        Sql = Sql & " AND rtlTipoFolha = ?"
        vtParam.Add("" & dset.Fields("finTipoFolha").Value)
        Sql = Sql & " AND rtlTipoFolhaSecund = ?"
        vtParam.Add("" & dset.Fields("finTipoFolhaSecund").Value)
        Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
        Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").Value
        Sql = Sql & " AND rtlCodigoRubrica = " & pCodRubrica

        ' The full key is lotação, pessoa, competência, tipo folha, secondary tipo folha, start of
        ' vigência, caracter folha and rubrica. So AdoRubr is empty or holds the single row to add
        ' to.
        AdoRubr = fComandoRateio(Sql, vtParam).Execute()

' Error code 4 resumes here, rebuilding the statement from scratch. This is why vtParam is
' recreated: a retry must not inherit parameters from a half-built list.
Label1:
        vtParam = New List(Of String)
        ' With no matching row, a new one is inserted holding this call's amounts and the vigência
        ' dates, payment date, person type, salary type, receipt code and workforce code from
        ' dset.
        If AdoRubr.EOF Then
            Sql = "INSERT INTO RATEIO_LOTAC "
            Sql = Sql & "(rtlCodEmpresa,rtlNroFilial,rtlCodLotacao,rtlCodPessoa,"
            Sql = Sql & "rtlTipoFolha,rtlTipoFolhaSecund,rtlDataCompet,"
            Sql = Sql & "rtlDtInicVigencia,rtlDtFimVigencia,rtlCaracFolha,"
            Sql = Sql & "rtlCodigoRubrica,rtlValorReferencia,"
            Sql = Sql & "rtlValorMonetario,rtlDataPagto,rtlTipoPessoa,rtlTipoSalario,"
            Sql = Sql & "rtlCodRecebimento,rtlCodMaoObra)"
            Sql = Sql & " VALUES ("
            Sql = Sql & "?,"
            vtParam.Add("" & HSIS.CodEmpresa)
            Sql = Sql & dset.Fields("fihNroFilial").Value & ","
            If iMetodoRateio = 1 Then 'Rateio por lotacao
                Sql = Sql & "?,"
                vtParam.Add("" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dset.Fields("fihCodLotacao").Value))
            Else
                Sql = Sql & "?,"
                vtParam.Add("" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dset.Fields("fihCodGRPS").Value))
            End If
            Sql = Sql & dset.Fields("finCodPessoa").Value & ","
            Sql = Sql & "?,"
            vtParam.Add("" & dset.Fields("finTipoFolha").Value)
            Sql = Sql & "?,"
            vtParam.Add("" & dset.Fields("finTipoFolhaSecund").Value)
            Sql = Sql & dset.Fields("finDataCompet").Value & ","
            ' The insert formats dates with CR_FormatDataEdit and an empty third argument. The key
            ' lookups use CR_FormatData instead.
            Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse, "") & ","
            Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtFimVigencia").Value, HSIS.BDClasse, "") & ","
            Sql = Sql & dset.Fields("finCaracFolha").Value & ","
            Sql = Sql & pCodRubrica & ","
            ' Amounts pass through CR_DesformatVlr before being written into the SQL text, not
            ' sent as parameters.
            Sql = Sql & oLib.CR_DesformatVlr(pValorReferencia) & ","
            Sql = Sql & oLib.CR_DesformatVlr(pValorMonetario) & ","
            Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("fihDataPagto").Value, HSIS.BDClasse, "") & ","
            Sql = Sql & "?,"
            vtParam.Add("" & dset.Fields("fihTipoPessoa").Value)
            Sql = Sql & "?,"
            vtParam.Add("" & dset.Fields("fihTipoSalario").Value)
            Sql = Sql & "?,"
            vtParam.Add("" & dset.Fields("fihCodRecebimento").Value)
            Sql = Sql & "?)"
            vtParam.Add("" & dset.Fields("fihCodMaoObra").Value)
        Else
            'Atualizar o registro
            Sql = "UPDATE RATEIO_LOTAC SET "
            ' An existing row accumulates instead of being overwritten. With stored
            ' rtlValorMonetario 100 and pValorMonetario 25.5, the row becomes 125.5, so calling
            ' twice for the same key doubles what is added.
            Sql = Sql & "rtlValorReferencia=" & oLib.CR_DesformatVlr(AdoRubr.Fields("rtlValorReferencia").Value + pValorReferencia) & ","
            Sql = Sql & "rtlValorMonetario=" & oLib.CR_DesformatVlr(AdoRubr.Fields("rtlValorMonetario").Value + pValorMonetario)
            '--- QUERY DO UPDATE ----
            Sql = Sql & " WHERE rtlCodEmpresa = ?"
            vtParam.Add("" & HSIS.CodEmpresa)
            Sql = Sql & " AND rtlNroFilial = " & dset.Fields("fihNroFilial").Value
            If iMetodoRateio = 1 Then 'Rateio por lotacao
                Sql = Sql & " AND rtlCodLotacao = ?"
                vtParam.Add("" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dset.Fields("fihCodLotacao").Value))
            Else
                Sql = Sql & " AND rtlCodLotacao = ?"
                vtParam.Add("" & If(Trim(pCodLotacao) <> "XXXXXXXXXXXXXXXXX", pCodLotacao, dset.Fields("fihCodGRPS").Value))
            End If
            Sql = Sql & " AND rtlCodPessoa = " & dset.Fields("finCodPessoa").Value
            Sql = Sql & " AND rtlDataCompet = " & dset.Fields("finDataCompet").Value
            Sql = Sql & " AND rtlTipoFolha = ?"
            vtParam.Add("" & dset.Fields("finTipoFolha").Value)
            Sql = Sql & " AND rtlTipoFolhaSecund = ?"
            vtParam.Add("" & dset.Fields("finTipoFolhaSecund").Value)
            Sql = Sql & " AND rtlDtInicVigencia = " & oLib.CR_FormatData(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse)
            Sql = Sql & " AND rtlCaracFolha = " & dset.Fields("finCaracFolha").Value
            Sql = Sql & " AND rtlCodigoRubrica = " & pCodRubrica
        End If
        ' Runs whichever INSERT or UPDATE was built. Its result is ignored.
        Call fComandoRateio(Sql, vtParam).Execute()

        fGravaRateioPadrao = 0
Label2:
        If (Not AdoRubr Is Nothing) Then Call AdoRubr.Close()
        AdoRubr = Nothing

        Exit Function

TrataErro:
        ' CR_TrataErros decides recovery: 4 retries from Label1, 5 skips the failing statement.
        ' Any other answer returns -1 after closing the recordset.
        Select Case oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Inclusão de Ocorrência")
            Case 4
                Resume Label1
            Case 5
                Resume Next
        End Select

        ' Reached only when the handler chose neither retry nor skip. Callers tell failure from
        ' success (0) by this value.
        fGravaRateioPadrao = -1
        Resume Label2

    End Function

    ''' <summary>
    ''' Builds a command on HSIS.BDConexao, appending one input adVarChar parameter per list entry
    ''' in list order to match the "?" markers. Numeric columns therefore receive text values.
    ''' </summary>
    Private Function fComandoRateio(ByVal pSql As String, ByVal pValores As List(Of String)) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = HSIS.BDConexao
        cmd.CommandText = pSql
        For Each sValor As String In pValores
            ' The size is the string length but at least 1, so an empty value still gets a nonzero
            ' parameter size.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(sValor)), sValor))
        Next
        fComandoRateio = cmd
    End Function

    ''' <summary>
    ''' Index selects the pick list. The list is configured for the current company and opened with
    ''' Ativa. The returned choice is handled elsewhere.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        PL1.Tipo = CRPLst80.crEnumTipoPickList.crPickSimples
        PL1.Indice = Index

        Select Case Index
            Case 0 'Lotação / Grps
                ' Like the save routine, the lotação/GRPS button follows iMetodoRateio: 1 lists
                ' enabled rows of LOTACAO for P_EmpLotac, anything else lists GPRS rows whose
                ' grpHabilitado is 0 or null for HSIS.CodEmpresa.
                If iMetodoRateio = 1 Then
                    PL1.Titulo = "Lotação"
                    PL1.Campo1 = "lotCodLotacao"
                    PL1.Campo2 = "lotDenominacao"
                    PL1.Sql = "LOTACAO WHERE lotCodEmpresa='" & P_EmpLotac & "' AND lotHabilitado=0"
                    PL1.SqlOrdCod = "ORDER BY lotCodLotacao ASC"
                    PL1.SqlOrdAlfa = "ORDER BY lotDenominacao ASC"
                Else
                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crPickSimples
                    PL1.Titulo = "Grps"
                    PL1.Campo1 = "grpCodGRPS"
                    PL1.Campo2 = "grpDenominacao"
                    PL1.Sql = "GPRS WHERE grpCodEmpresa='" & HSIS.CodEmpresa & "' AND (grpHabilitado = 0 OR grpHabilitado Is Null)"
                    PL1.SqlOrdCod = "ORDER BY grpCodGRPS ASC"
                    PL1.SqlOrdAlfa = "ORDER BY grpDenominacao ASC"
                End If

            ' Cases 1 and 2 set no alphabetical ordering and no company filter.
            Case 1 'Estrutura Lotacao
                PL1.Titulo = "Estrutura Lotação"
                PL1.Campo1 = "eslLotacaoNroSeql"
                PL1.Campo2 = "eslLotacaoDenominacao"
                PL1.Sql = "ESTRUTURA_LOTACAO"
                PL1.SqlOrdCod = "ORDER BY eslLotacaoNroSeql ASC"

            Case 2 ' Indic.Economicos
                PL1.Titulo = "Indic. Econômicos"
                PL1.Campo1 = "iecCodIndicEconomico"
                PL1.Campo2 = "iecDenominacao"
                PL1.Sql = "INDIC_ECONOMICO"
                PL1.SqlOrdCod = "ORDER BY iecCodIndicEconomico ASC"

        End Select
        PL1.Ativa()

    End Sub
    Private Sub cmdReciboPagto_Click() Handles cmdReciboPagto.Click
        'Carrega as infos p/ a rotina de recibos de pagto
        On Error GoTo TrataErro            ' Prepara rotina de erro

        Dim i As Int16, j As Int16
        Dim iRow As Int16
        Dim IniStr As Int16

        ' Row 0 is skipped as the header. A row counts as checked when the picture in column 2 is
        ' the very picOk image object.
        iRow = grCot.Rows - 1
        i = 0 : j = 0 : IniStr = 1
        For i = 1 To iRow
            Me.grCot.Row = i : Me.grCot.Col = 2
            If Me.grCot.CellPicture Is Me.picOk.Picture Then ' Carrega somente se estiver marcado 
                j = j + 1
            End If
        Next

        ' The first pass only counts checked rows so the arrays can be sized. Entries are used
        ' from index 1 to j, leaving index 0 empty.
        ReDim vtCodFolha(j)
        ReDim vtDtInicVigencia(j)
        ReDim vtDtFimVigencia(j)
        ReDim vtTpFol(j)
        ReDim vtCaracFolha(j)

        j = 0
        For i = 1 To iRow
            Me.grCot.Row = i : Me.grCot.Col = 2
            If Me.grCot.CellPicture Is Me.picOk.Picture Then ' Carrega somente se estiver marcado 
                j = j + 1
                ' Pegando apenas o cod. folha
                Me.grCot.Col = 0
                ' The folha code is the text before the first "." in column 0 plus its last two
                ' characters. For "AB.xyz01", InStr gives 3 and the code becomes "AB01".
                IniStr = InStr(Me.grCot.Text, ".")

                vtCodFolha(j) = Strings.Left(Me.grCot.Text, IniStr - 1) & Strings.Right(Me.grCot.Text, 2)
                Me.grCot.Col = 3 : vtDtInicVigencia(j) = Me.grCot.Text
                Me.grCot.Col = 4 : vtDtFimVigencia(j) = Me.grCot.Text
                Me.grCot.Col = 5 : vtTpFol(j) = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, Trim((vtCodFolha(j))))
                ' The tipo folha is looked up from the derived code. The caracter folha is then
                ' computed from column 5's text together with that tipo.
                vtCaracFolha(j) = CR_fCaracFolhaNum(Me.grCot.Text, vtTpFol(j))
                ' Carrega Vars. Globais
                RT_lCompetencia = llCompetencia
                RT_sTpFolha = vtCodFolha(j)
                RT_dDtIniVig = vtDtInicVigencia(j)
                RT_dDtFimVig = vtDtFimVigencia(j)
                RT_iFolhaComplem = vtCaracFolha(j)
                RT_iTipoFlCalc = vtTpFol(j)
                RT_sNomeFolha = oModObj.CR_fGetNomeFolha(P_EmpTpFolha, RT_sTpFolha)
            End If
        Next

        ' Message 272 means more than one row is checked, and 267 means none is. Only a single
        ' checked row opens the receipt screen.
        If j > 1 Then
            Call oErr.CR_Msg(272, vbCritical, "Crítica")
            Exit Sub
        ElseIf j = 0 Then
            Call oErr.CR_Msg(267, vbCritical, "Crítica")
            Exit Sub
        Else
            ' Shown with style 0, so this handler returns while the receipt form stays open.
            f77ReciboPagtoImp.Show(0, Nothing)
        End If

Label1:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        Dim Dummy As Int16 = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Recibos de Pagamento - Rateio", 0)
        Resume Label1

    End Sub
    ''' <summary>
    ''' Routes toolbar clicks by button key. Keys other than "SAI" and "IMPRIME" only reset the
    ''' mouse pointer.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo TrataErro            ' Prepara rotina de erro

        Select Case button.Key

            ' Exits right after unloading, so no further code runs against the closed form.
            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub
            ' Printing reuses the print button's click handler. Errors raised there are reported
            ' under the "Operação" title.
            Case "IMPRIME"
                Call cmdImprime_Click()

        End Select

Label1:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        Dim Dummy As Int16 = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Label1

    End Sub
End Class
