Partial Friend Class f77ApropriaProjetoLotac
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Builds and runs an INSERT into RATEIO_PROJETO from the shared recordset dset, so dset must
    ''' already sit on the row whose company, person, payroll type, competence and dates are being
    ''' allocated. Returns False when the insert succeeds and True when the error handler gives up.
    ''' </summary>
    Private Function fGravaRateioPrjPadrao(ByVal pCodProjeto As String, ByVal pCodRubrica As Short, ByVal pValorReferencia As Double, ByVal pValorMonetario As Double) As Short

        On Error GoTo TrataIncluir

        ' The column list and the VALUES list must stay in the same order, since nothing matches
        ' them up by name.
        Sql = "INSERT INTO RATEIO_PROJETO("
        Sql = Sql & " rtpCodEmpresa,"
        Sql = Sql & " rtpCodProjeto,"
        Sql = Sql & " rtpCodPessoa,"
        Sql = Sql & " rtpTipoFolha,"
        Sql = Sql & " rtpTipoFolhaSecund,"
        Sql = Sql & " rtpDataCompet,"
        Sql = Sql & " rtpDtInicVigencia,"
        Sql = Sql & " rtpDtFimVigencia,"
        Sql = Sql & " rtpCaracFolha,"
        Sql = Sql & " rtpCodigoRubrica,"
        Sql = Sql & " rtpValorReferencia,"
        Sql = Sql & " rtpValorMonetario,"
        Sql = Sql & "rtpDataPagto)"
        Sql = Sql & " VALUES ("
        Sql = Sql & "'" & dset.Fields("fihCodEmpresa").Value & "',"
        ' Single quotes in the project code are doubled so the value can sit inside a SQL string
        ' literal.
        Sql = Sql & "'" & Replace(pCodProjeto, "'", "''") & "',"
        ' finCodPessoa, finDataCompet and finCaracFolha are appended without quotes, so they must
        ' already hold text the database accepts as numbers.
        Sql = Sql & dset.Fields("finCodPessoa").Value & ","
        Sql = Sql & "'" & dset.Fields("finTipoFolha").Value & "',"
        Sql = Sql & "'" & dset.Fields("finTipoFolhaSecund").Value & "',"
        Sql = Sql & dset.Fields("finDataCompet").Value & ","

        ' A blank or spaces-only start date is written as SQL NULL. Any other value goes through
        ' CR_FormatDataEdit for the database type in HSIS.BDClasse.
        If Trim(dset.Fields("finDtInicVigencia").Value) = "" Then
            Sql = Sql & "NULL,"
        Else
            Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse, "") & ","
        End If

        If Trim(dset.Fields("finDtFimVigencia").Value) = "" Then
            Sql = Sql & "NULL,"
        Else
            Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtFimVigencia").Value, HSIS.BDClasse, "") & ","
        End If

        Sql = Sql & dset.Fields("finCaracFolha").Value & ","
        Sql = Sql & pCodRubrica & ","
        ' The Double amounts go through CR_DesformatVlr before being concatenated.
        Sql = Sql & oLib.CR_DesformatVlr(pValorReferencia) & ","
        Sql = Sql & oLib.CR_DesformatVlr(pValorMonetario) & ","

        If Trim(dset.Fields("fihDataPagto").Value) = "" Then
            Sql = Sql & "NULL)"
        Else
            Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("fihDataPagto").Value, HSIS.BDClasse, "") & ")"
        End If

        HSIS.BDConexao.Execute(Sql)

        fGravaRateioPrjPadrao = False
SaiFuncao:
        Exit Function

TrataIncluir:
        Dim intResposta As Short

        ' CR_TrataErros chooses the recovery. A reply of 4 retries the failing statement and 5
        ' continues after it, both keeping the function's success path. Any other reply marks the
        ' function as failed and leaves.
        intResposta = oErr.CR_TrataErros(Err.Number, ErrorToString(), False, "Inclusão de Ocorrência")
        Select Case intResposta
            Case 4 'Tenta Novamente
                Resume
            Case 5 'Retorna
                Resume Next
        End Select

        fGravaRateioPrjPadrao = True
        Resume SaiFuncao
        Resume

    End Function

    ''' <summary>
    ''' Same insert as fGravaRateioPrjPadrao, but into RATEIO_PROJETO_ATIV. It adds the activity
    ''' code after the project and the allocation unit code as the last column, and uses the same
    ''' True/False failure convention.
    ''' </summary>
    Private Function fGravaRateioPrjAtividade(ByVal pCodProjeto As String, ByVal pCodAtividade As String, ByVal pCodRubrica As Short, ByVal pValorReferencia As Double, ByVal pValorMonetario As Double, ByVal pCodLotacao As String) As Short

        On Error GoTo TrataIncluir

        Sql = "INSERT INTO RATEIO_PROJETO_ATIV("
        Sql = Sql & " rtpCodEmpresa,"
        Sql = Sql & " rtpCodProjeto,"
        Sql = Sql & " rtpCodAtividade,"
        Sql = Sql & " rtpCodPessoa,"
        Sql = Sql & " rtpTipoFolha,"
        Sql = Sql & " rtpTipoFolhaSecund,"
        Sql = Sql & " rtpDataCompet,"
        Sql = Sql & " rtpDtInicVigencia,"
        Sql = Sql & " rtpDtFimVigencia,"
        Sql = Sql & " rtpCaracFolha,"
        Sql = Sql & " rtpCodigoRubrica,"
        Sql = Sql & " rtpValorReferencia,"
        Sql = Sql & " rtpValorMonetario,"
        Sql = Sql & "rtpDataPagto, rtpCodLotacao)"
        Sql = Sql & " VALUES ("
        Sql = Sql & "'" & dset.Fields("fihCodEmpresa").Value & "',"
        Sql = Sql & "'" & Replace(pCodProjeto, "'", "''") & "',"
        Sql = Sql & "'" & Replace(pCodAtividade, "'", "''") & "',"
        Sql = Sql & dset.Fields("finCodPessoa").Value & ","
        Sql = Sql & "'" & dset.Fields("finTipoFolha").Value & "',"
        Sql = Sql & "'" & dset.Fields("finTipoFolhaSecund").Value & "',"
        Sql = Sql & dset.Fields("finDataCompet").Value & ","

        If Trim(dset.Fields("finDtInicVigencia").Value) = "" Then
            Sql = Sql & "NULL,"
        Else
            Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtInicVigencia").Value, HSIS.BDClasse, "") & ","
        End If

        If Trim(dset.Fields("finDtFimVigencia").Value) = "" Then
            Sql = Sql & "NULL,"
        Else
            Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("finDtFimVigencia").Value, HSIS.BDClasse, "") & ","
        End If

        Sql = Sql & dset.Fields("finCaracFolha").Value & ","
        Sql = Sql & pCodRubrica & ","
        Sql = Sql & oLib.CR_DesformatVlr(pValorReferencia) & ","
        Sql = Sql & oLib.CR_DesformatVlr(pValorMonetario) & ","

        If Trim(dset.Fields("fihDataPagto").Value) = "" Then
            ' Unlike the standard version, the payment date ends with a comma here because
            ' rtpCodLotacao follows it.
            Sql = Sql & "NULL,"
        Else
            Sql = Sql & oLib.CR_FormatDataEdit(dset.Fields("fihDataPagto").Value, HSIS.BDClasse, "") & ","
        End If

        Sql = Sql & "'" & Replace(pCodLotacao, "'", "''") & "')"

        HSIS.BDConexao.Execute(Sql)

        fGravaRateioPrjAtividade = False
SaiFuncao:
        Exit Function

TrataIncluir:
        Dim intResposta As Short

        ' Handles errors the same way as fGravaRateioPrjPadrao: 4 retries, 5 continues, and
        ' anything else returns True.
        intResposta = oErr.CR_TrataErros(Err.Number, ErrorToString(), False, "Inclusão de Ocorrência")
        Select Case intResposta
            Case 4 'Tenta Novamente
                Resume
            Case 5 'Retorna
                Resume Next
        End Select

        fGravaRateioPrjAtividade = True
        Resume SaiFuncao
        Resume

    End Function

    ''' <summary>
    ''' Sets up the shared PL1 lookup with the current connection and opens it. Index picks the
    ''' source, with 0 for projects and 1 for economic indicators, and is also stored in PL1.Indice.
    ''' Any other Index keeps whatever source PL1 last had.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)

        ' The hourglass is switched on here but not switched back in this routine.
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        PL1.Tipo = 0
        PL1.Indice = Index

        Select Case Index
            Case 0 'PROJETOS
                PL1.Titulo = "Projetos"
                PL1.Campo1 = "prjCodProjeto"
                PL1.Campo2 = "prjDenominacao"
                ' Only projects whose prjHabilitado is 0 or NULL are listed.
                PL1.Sql = "PROJETO WHERE (prjHabilitado = 0 OR prjHabilitado Is Null)"
                PL1.SqlOrdCod = "ORDER BY prjCodProjeto ASC"
                PL1.SqlOrdAlfa = "ORDER BY prjDenominacao ASC"

            Case 1 'INDIC. ECONÔMICOS
                PL1.Titulo = "Indic. Econômicos"
                PL1.Campo1 = "iecCodIndicEconomico"
                PL1.Campo2 = "iecDenominacao"
                PL1.Sql = "INDIC_ECONOMICO"
                ' Economic indicators set no alphabetical ordering, so PL1.SqlOrdAlfa keeps its
                ' previous value.
                PL1.SqlOrdCod = "ORDER BY iecCodIndicEconomico ASC"

        End Select

        PL1.Ativa()

    End Sub

    Private Sub cmdSelEmpTodos_Click() Handles cmdSelEmpTodos.Click

        Dim i As Short

        ' The list is hidden while every item is selected and shown again afterwards, so it is not
        ' redrawn for each item.
        lstEmpresa.Visible = False

        For i = 0 To lstEmpresa.ListCount - 1
            lstEmpresa.Selected(i) = True
        Next

        lstEmpresa.Visible = True

    End Sub

    ''' <summary>
    ''' Puts the picOk picture in column 3 of every grid row that has text in column 0, marking that
    ''' row as chosen.
    ''' </summary>
    Private Sub CmdSelTodasFolhas_Click() Handles CmdSelTodasFolhas.Click

        Dim iL As Short

        ' The loop starts at row 1, so row 0 is never marked.
        For iL = 1 To grCot.Rows - 1
            grCot.Row = iL
            grCot.Col = 0
            If grCot.Text <> "" Then
                grCot.Col = 3
                ' Moving Row and Col selects the cell that CellPicture changes. The grid's current
                ' cell is left on the last row visited.
                grCot.CellPicture = picOk.Picture
            End If
        Next iL

    End Sub

    ''' <summary>
    ''' Selects every entry in lstTpFolha. An empty list leaves nothing selected.
    ''' </summary>
    Private Sub CmdSelTodos_Click() Handles cmdSelTodos.Click

        Dim i As Short

        For i = 0 To lstTpFolha.ListCount - 1
            lstTpFolha.Selected(i) = True
        Next

    End Sub

End Class
