' Rebuilds an auxiliary copy of a chart-of-accounts plan and lists the payrolls the form will work
' on. fGeraEstrAux clears the structure, account and grouping rows of plan vrTpPlanoAux and copies
' the structure rows of plan vrTpPlano into it. It then creates one account row for each branch,
' grouping item and copied master code; the opGeracao option decides whether the grouping item is
' the branch alone, a cost center or a project. It finally recopies the grouping rows. All SQL
' runs through fExecutaSql, which binds the given values in order to the ? markers.
' cmdBuscaFolhas_Click checks the competence and the company and payroll-type selections before
' filling grid grCot, and the other handlers clear list selections or the pictures in grid column
' 3.
Partial Class f77GeraContabilizacaoNew
    Inherits VBLibrary.VB6Form

    'Referente sistema legado

    Private Function fExecutaSql(ByVal vSql As String, ByVal ParamArray vValores() As Object) As ADODB.Recordset
        ' Runs vSql on the shared HSIS connection with positional parameters, returning whatever
        ' recordset Execute yields; callers running DELETE simply discard it.
        Dim cmd As New ADODB.Command
        Dim vValor As String

        cmd.ActiveConnection = HSIS.BDConexao
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmd.CommandText = vSql
        ' Values bind in the order given, so the count of values must match the count of ? markers
        ' in vSql.
        For Each v As Object In vValores
            vValor = CStr(v)
            ' Each value goes through CStr and is bound as an input adVarChar; the size is never
            ' below 1, so an empty string still gets a usable length, and "12" gets size 2.
            cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(vValor)), vValor))
        Next
        Return cmd.Execute()
    End Function

    ''' <summary>
    ''' Returns 0 when every step finishes, or -1 when the error handler stops the run.
    ''' </summary>
    Private Function fGeraEstrAux() As Short
        Dim rsTmpMestra As ADODB.Recordset
        Dim vCodContaEstrutMestra() As String
        Dim rsGrupo As ADODB.Recordset, rsEmp As ADODB.Recordset
        Dim oContaEstrut As New ZentaRia.oContaEstrut
        Dim oContaCont As New ZentaRia.oContaContbl
        Dim oGrupo As New ZentaRia.o77GrupoContabil
        Dim vSql As String
        Dim i As Integer, ContEstrut As Integer

        ' The three objects save through the same connection and database class as the queries
        ' below.
        oContaEstrut.BD = CR77LibLogin.HSIS.BDConexao
        oContaEstrut.TipoBanco = CR77LibLogin.HSIS.BDClasse

        oContaCont.BD = CR77LibLogin.HSIS.BDConexao
        oContaCont.TipoBanco = CR77LibLogin.HSIS.BDClasse

        oGrupo.BD = CR77LibLogin.HSIS.BDConexao
        oGrupo.TipoBanco = CR77LibLogin.HSIS.BDClasse

        vSql = ""

        On Error GoTo ErrorHandler

        ' x counts the master structure rows copied; vCodContaEstrutMestra keeps them at indices
        ' 1..x and index 0 is never filled.
        Dim x As Integer = 0

        ' The auxiliary plan's structure and account rows are deleted first, so a rerun rebuilds
        ' them instead of adding to the previous run's rows.
        vSql = "DELETE FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = ?"
        vSql = vSql & " AND cstCodPlanoContas = ?"
        fExecutaSql(vSql, CR77Lib.P_EmpPlnContbl, vrTpPlanoAux)

        vSql = "DELETE FROM CONTA_CONTABIL WHERE ccoCodEmpresa = ?"
        vSql = vSql & " AND ccoCodPlanoContas = ?"
        fExecutaSql(vSql, CR77Lib.P_EmpPlnContbl, vrTpPlanoAux)

        vSql = "SELECT * FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = ?"
        vSql = vSql & " AND cstCodPlanoContas = ?"
        vSql = vSql & " ORDER BY cstCodContaEstrutMestra"
        ' Reads from the source plan vrTpPlano, while every row saved below is written under
        ' vrTpPlanoAux.
        rsTmpMestra = fExecutaSql(vSql, CR77Lib.P_EmpPlnContbl, vrTpPlano)

        While Not rsTmpMestra.EOF
            x = x + 1
            ' The array grows by one element per row; three rows leave bounds 0..3 with 1..3
            ' filled.
            ReDim Preserve vCodContaEstrutMestra(x)

            vCodContaEstrutMestra(x) = rsTmpMestra.Fields("cstCodContaEstrutMestra").Value

            oContaEstrut.CodEmpresa = rsTmpMestra.Fields("CstCodEmpresa").Value
            ' Only the plan code is replaced; company, master code, name and nature are copied
            ' from the source row.
            oContaEstrut.CodPlanoContas = vrTpPlanoAux
            oContaEstrut.CodContaEstrutMestra = rsTmpMestra.Fields("cstCodContaEstrutMestra").Value
            oContaEstrut.Denominacao = rsTmpMestra.Fields("cstDenominacao").Value
            oContaEstrut.Natureza = rsTmpMestra.Fields("cstNatureza").Value

            ' The selected option sets CaractOrganiz: 6 for option 1, 7 for option 2, 20 for any
            ' other.
            If opGeracao(1).Value Then
                oContaEstrut.CaractOrganiz = 6
            ElseIf opGeracao(2).Value Then
                oContaEstrut.CaractOrganiz = 7
            Else
                oContaEstrut.CaractOrganiz = 20
            End If

            oContaEstrut.IdCaracFuncTipoSalar = 0
            oContaEstrut.IdCaracFuncCodReceb = 0
            oContaEstrut.IdCaracFuncTipoPessoa = 0
            oContaEstrut.IdCaracFuncCodMaoObra = 0

            ' oContaEstrut is reused for every row, so each property it needs is set again before
            ' each Salva call.
            oContaEstrut.Salva(1)

            rsTmpMestra.MoveNext()
        End While

        ' Picks the company's branches that have a financial-sheet header in competence
        ' llCompetencia or compet_ant; the same company code fills both markers.
        vSql = "SELECT * FROM FILIAL WHERE filCodEmpresa = ?"
        vSql = vSql & " AND filNroFilial IN (SELECT fihNroFilial FROM"
        vSql = vSql & " FICHAFINANC_HEADER WHERE fihCodEmpresa=?"
        vSql = vSql & " AND  (fihDataCompet = " & llCompetencia & " OR fihDataCompet = " & compet_ant & "))"
        vSql = vSql & " ORDER BY filNroFilial"
        rsEmp = fExecutaSql(vSql, HSIS.CodEmpresa, HSIS.CodEmpresa)

        While Not rsEmp.EOF
            If opGeracao(1).Value Then 'por centro de custo
                ' Option 1 gives each branch one account per master code, with the fixed X-filled
                ' cost-center and function values.
                For i = 1 To x
                    oContaCont.CodEmpresa = CR77Lib.P_EmpPlnContbl
                    oContaCont.CodPlanoContas = vrTpPlanoAux
                    oContaCont.CodContaEstrutMestra = vCodContaEstrutMestra(i)
                    oContaCont.CaracOrgEmpresa = HSIS.CodEmpresa
                    oContaCont.CaracOrgFilial = rsEmp.Fields("FilNroFilial").Value

                    oContaCont.CaracOrgCentroCusto = "XXXXXXXXXXXXXXXXX"
                    oContaCont.CaracFuncTipoSalar = "X"
                    oContaCont.CaracFuncCodReceb = "X"
                    oContaCont.CaracFuncTipoPessoa = "XX"
                    oContaCont.CaracFuncCodMaoObra = "XX"

                    ' ContEstrut starts at 0 and is never reset, so detail codes run on across
                    ' every branch and group; two branches with three master codes produce 1
                    ' through 6.
                    ContEstrut = ContEstrut + 1

                    oContaCont.CodContaEstrutDetalhe = ContEstrut
                    ' The exported code always equals the detail code.
                    oContaCont.CodContabilExportado = ContEstrut

                    oContaCont.CodHistorico = 1
                    oContaCont.CodComplHistorico = 0

                    oContaCont.Salva(1)
                Next
            ElseIf opGeracao(2).Value Then 'por lotacao
                ' Cost centers reached through MAPA_CUSTO from the lotações that have sheet
                ' headers in this branch for either competence; the branch number is concatenated
                ' into the text.
                vSql = "SELECT * FROM CENTRO_CUSTO WHERE ccuCodEmpresa = ?"
                vSql = vSql & " AND ccuCodCentroCusto IN(SELECT mapCodCentroCusto"
                vSql = vSql & " FROM MAPA_CUSTO, FICHAFINANC_HEADER"
                vSql = vSql & " WHERE mapCodEmpresa=?"
                vSql = vSql & " AND mapCodLotacao = fihCodLotacao"
                vSql = vSql & " AND fihCodEmpresa = ?"
                vSql = vSql & " AND (fihDataCompet = " & llCompetencia & " OR fihDataCompet = " & compet_ant & ")"
                vSql = vSql & " AND fihNroFilial = " & rsEmp.Fields("FilNroFilial").Value & ")"
                vSql = vSql & " ORDER BY ccuCodCentroCusto"
                ' The previous branch's recordset is closed before it is queried again.
                If Not rsGrupo Is Nothing Then rsGrupo.Close()
                rsGrupo = Nothing
                ' The three values fill, in order, ccuCodEmpresa, mapCodEmpresa and fihCodEmpresa.
                rsGrupo = fExecutaSql(vSql, CR77Lib.P_EmpCCusto, CR77Lib.P_EmpLotac, HSIS.CodEmpresa)

                While Not rsGrupo.EOF
                    For i = 1 To x
                        oContaCont.CodEmpresa = CR77Lib.P_EmpPlnContbl
                        oContaCont.CodPlanoContas = vrTpPlanoAux
                        oContaCont.CodContaEstrutMestra = vCodContaEstrutMestra(i)
                        oContaCont.CaracOrgEmpresa = HSIS.CodEmpresa
                        oContaCont.CaracOrgFilial = rsEmp.Fields("FilNroFilial").Value
                        ' Each account's cost-center field gets the cost-center code, so a branch
                        ' with 2 centers and 3 master codes yields 6 rows.
                        oContaCont.CaracOrgCentroCusto = rsGrupo.Fields("ccuCodCentroCusto").Value

                        oContaCont.CaracFuncTipoSalar = "X"
                        oContaCont.CaracFuncCodReceb = "X"
                        oContaCont.CaracFuncTipoPessoa = "XX"
                        oContaCont.CaracFuncCodMaoObra = "XX"

                        ContEstrut = ContEstrut + 1

                        oContaCont.CodContaEstrutDetalhe = ContEstrut
                        oContaCont.CodContabilExportado = ContEstrut

                        oContaCont.CodHistorico = 1
                        oContaCont.CodComplHistorico = 0

                        oContaCont.Salva(1)
                    Next
                    rsGrupo.MoveNext()
                End While
            Else
                ' CT_TipoRateioProjeto picks the source table: 0 reads RATEIO_PROJETO, any other
                ' value reads RATEIO_PROJETO_ATIV; either way only llCompetencia is used.
                If CTLib.CT_TipoRateioProjeto = 0 Then
                    vSql = "SELECT * FROM PROJETO"
                    vSql = vSql & " WHERE prjCodProjeto IN (SELECT rtpCodProjeto"
                    vSql = vSql & " FROM RATEIO_PROJETO"
                    vSql = vSql & " WHERE rtpCodEmpresa=?"
                    vSql = vSql & " AND rtpDataCompet = " & llCompetencia & ")"
                    vSql = vSql & " ORDER BY prjCodProjeto"
                Else
                    vSql = "SELECT * FROM PROJETO"
                    vSql = vSql & " WHERE prjCodProjeto IN (SELECT rtpCodProjeto"
                    vSql = vSql & " FROM RATEIO_PROJETO_ATIV"
                    vSql = vSql & " WHERE rtpCodEmpresa=?"
                    vSql = vSql & " AND rtpDataCompet = " & llCompetencia & ")"
                    vSql = vSql & " ORDER BY prjCodProjeto"
                End If

                ' The project query does not depend on the branch, so the same projects are
                ' repeated for every branch.
                If Not rsGrupo Is Nothing Then rsGrupo.Close()
                rsGrupo = Nothing
                rsGrupo = fExecutaSql(vSql, HSIS.CodEmpresa)

                While Not rsGrupo.EOF
                    For i = 1 To x
                        oContaCont.CodEmpresa = CR77Lib.P_EmpPlnContbl
                        oContaCont.CodPlanoContas = vrTpPlanoAux
                        oContaCont.CodContaEstrutMestra = vCodContaEstrutMestra(i)
                        oContaCont.CaracOrgEmpresa = HSIS.CodEmpresa
                        oContaCont.CaracOrgFilial = rsEmp.Fields("FilNroFilial").Value
                        ' The project code is stored in the cost-center field of the account.
                        oContaCont.CaracOrgCentroCusto = rsGrupo.Fields("prjCodProjeto").Value

                        oContaCont.CaracFuncTipoSalar = "X"
                        oContaCont.CaracFuncCodReceb = "X"
                        oContaCont.CaracFuncTipoPessoa = "XX"
                        oContaCont.CaracFuncCodMaoObra = "XX"

                        ContEstrut = ContEstrut + 1

                        oContaCont.CodContaEstrutDetalhe = ContEstrut
                        oContaCont.CodContabilExportado = ContEstrut

                        oContaCont.CodHistorico = 1
                        oContaCont.CodComplHistorico = 0

                        oContaCont.Salva(1)
                    Next
                    rsGrupo.MoveNext()
                End While
            End If
            rsEmp.MoveNext()

            'Para Empregador
        End While

        ' After all branches, option 3 with a nonzero CT_TipoRateioProjeto adds one account per
        ' master code with branch 0, still drawing on the same ContEstrut counter.
        If opGeracao(3).Value And CTLib.CT_TipoRateioProjeto <> 0 Then
            For i = 1 To x
                oContaCont.CodEmpresa = CR77Lib.P_EmpPlnContbl
                oContaCont.CodPlanoContas = vrTpPlanoAux
                oContaCont.CodContaEstrutMestra = vCodContaEstrutMestra(i)
                oContaCont.CaracOrgEmpresa = HSIS.CodEmpresa
                oContaCont.CaracOrgFilial = 0
                oContaCont.CaracOrgCentroCusto = "XXXXXXXXXXXXXXXXX"

                oContaCont.CaracFuncTipoSalar = "X"
                oContaCont.CaracFuncCodReceb = "X"
                oContaCont.CaracFuncTipoPessoa = "XX"
                oContaCont.CaracFuncCodMaoObra = "XX"

                ContEstrut = ContEstrut + 1

                oContaCont.CodContaEstrutDetalhe = ContEstrut
                oContaCont.CodContabilExportado = ContEstrut

                oContaCont.CodHistorico = 1
                oContaCont.CodComplHistorico = 0

                oContaCont.Salva(1)
            Next
        End If

        'Grupamento (Mestra)
        vSql = "DELETE FROM GRUPAMENTO_CONTABILIZACAO WHERE gcoCodEmpresa = ?"
        ' The group code vrCodGrupo is concatenated into the text, while company and plan are
        ' bound parameters.
        vSql = vSql & " AND gcoCodGrupo = " & vrCodGrupo
        vSql = vSql & " AND gcoCodPlanoContas = ?"
        fExecutaSql(vSql, CR77Lib.P_EmpRubrica, vrTpPlanoAux)

        vSql = "SELECT * FROM GRUPAMENTO_CONTABILIZACAO"
        vSql = vSql & " WHERE gcoCodEmpresa = ?"
        vSql = vSql & " AND gcoCodGrupo = " & vrCodGrupo
        vSql = vSql & " AND gcoCodPlanoContas = ?"
        vSql = vSql & " ORDER BY gcoCodSubGrupo, gcoCodContaEstrutMestra ASC"
        If Not rsTmpMestra Is Nothing Then rsTmpMestra.Close()
        rsTmpMestra = Nothing
        ' The grouping rows are read from the source plan, ordered by subgroup and then master
        ' code.
        rsTmpMestra = fExecutaSql(vSql, CR77Lib.P_EmpRubrica, vrTpPlano)

        While Not rsTmpMestra.EOF
            oGrupo.CodEmpresa = rsTmpMestra.Fields("gcoCodEmpresa").Value
            oGrupo.CodGrupo = rsTmpMestra.Fields("gcoCodGrupo").Value
            oGrupo.CodSubGrupo = rsTmpMestra.Fields("gcoCodSubGrupo").Value
            ' As with the structure rows, only the plan code changes; percentage and keys are
            ' copied.
            oGrupo.CodPlanoContas = vrTpPlanoAux
            oGrupo.CodContaEstrutMestra = rsTmpMestra.Fields("gcoCodContaEstrutMestra").Value
            oGrupo.Percentual = rsTmpMestra.Fields("gcoPercentual").Value

            oGrupo.Salva(1)

            rsTmpMestra.MoveNext()
        End While

        fGeraEstrAux = 0

' Reached both on success and from the error handler, so every recordset that was opened is
' closed; rsGrupo is still Nothing when option 1 ran.
LiberaVar:
        If Not rsTmpMestra Is Nothing Then rsTmpMestra.Close()
        rsTmpMestra = Nothing

        If Not rsEmp Is Nothing Then rsEmp.Close()
        rsEmp = Nothing

        If Not rsGrupo Is Nothing Then rsGrupo.Close()
        rsGrupo = Nothing

        Exit Function

ErrorHandler:
        Dim xResposta As Short

        ' A reply of 4 resumes the failing statement again, 5 continues after it, and any other
        ' reply returns -1 and goes to cleanup.
        xResposta = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Geração Estrut. Auxiliar")
        Select Case xResposta
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        fGeraEstrAux = -1
        Resume LiberaVar

    End Function
    Private Sub cmdBuscaFolhas_Click() Handles cmdBuscaFolhas.Click
        On Error GoTo ErrorHandler

        Dim oFolha As New ZentaRia.o77ParametroCalculo
        Dim iTpFolha, i, iEmp, iFolha As Short
        Dim iEmpMax, iCont, iCountFolha As Short

        ' After the search FolhaAberta reflects only the last matching payroll found.
        FolhaAberta = False

        oFolha.BD = CR77LibLogin.HSIS.BDConexao
        oFolha.TipoBanco = CR77LibLogin.HSIS.BDClasse

        ' A return of 1 rejects the competence: message 535 is shown and focus moves to the
        ' competence field on tab 2.
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = 1 Then
            CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 2
            txeCompet.SetFocus()
            Exit Sub
        End If

        iCont = 0

        ' Resetting to one element discards earlier selections; codes are kept from index 1
        ' onward.
        ReDim Preserve vEmpresa(iCont)
        iEmpMax = lstEmpresa.ListCount - 1 : i = 0
        While i <= iEmpMax
            If lstEmpresa.Selected(i) Then
                iCont = iCont + 1
                ReDim Preserve vEmpresa(iCont)
                ' The company code is the trimmed text before the first hyphen, so an item "12 -
                ' Name" gives "12".
                vEmpresa(iCont) = Trim(Mid(lstEmpresa.List(i), 1, InStr(lstEmpresa.List(i), "-") - 1))
            End If
            i = i + 1
        End While

        If iCont = 0 Then
            VBLibrary.VB6Methods.MsgBox6("Selecione pelo menos uma empresa!", MsgBoxStyle.Information, "Crítica")
            SSTab1.Tab = 0
            Exit Sub
        End If

        iCont = 0
        ReDim Preserve vTpFolha(iCont)
        iCountFolha = lstTpFolha.ListCount - 1 : i = 0
        While i <= iCountFolha
            If lstTpFolha.Selected(i) Then
                iCont = iCont + 1
                ReDim Preserve vTpFolha(iCont)
                ' The type code joins characters 1-2 and 4-5 of the item, so an item beginning
                ' "01.03" gives "0103".
                vTpFolha(iCont) = Mid(lstTpFolha.List(i), 1, 2) & Mid(lstTpFolha.List(i), 4, 2)
            End If
            i = i + 1
        End While

        If iCont = 0 Then
            VBLibrary.VB6Methods.MsgBox6("Selecione pelo menos um tipo de folha!", MsgBoxStyle.Information, "Crítica")
            SSTab1.Tab = 1
            Exit Sub
        End If

        MousePointer = VBRUN.MousePointerConstants.vbHourglass

        ' The grid is cut back to its first row and then sized to fill its height at 235 units per
        ' row.
        grCot.Rows = 1

        grCot.Rows = (Me.grCot.Height / 235)

        iFolha = 0
        ' For every selected company and type, all payrolls of that company in competence
        ' llCompetencia are scanned and only those whose code matches the type are shown.
        For iEmp = 1 To VBLibrary.VB6ArrayMethods.UBound6(vEmpresa, 1)
            For iTpFolha = 1 To VBLibrary.VB6ArrayMethods.UBound6(vTpFolha, 1)

                oFolha.CodEmpresa = vEmpresa(iEmp)
                oFolha.DataCompetencia = llCompetencia
                oFolha.ValidFolha = 0

                oFolha.MontaSet()

                ' MontaSet opens the scan and LeProximo advances it; Retorno stays 0 while a
                ' payroll is current.
                While oFolha.Retorno = 0
                    If oFolha.CodFolha = vTpFolha(iTpFolha) Then

                        ' Row 0 of the grid is left alone, so the first match lands on row 1;
                        ' iFolha still 0 after both loops means nothing matched.
                        If iFolha = 0 Then iFolha = 1

                        grCot.Row = iFolha
                        grCot.Col = 0
                        grCot.ColAlignment(0) = 5
                        grCot.Text = CStr(oFolha.CodEmpresa)

                        grCot.Col = 1
                        grCot.ColAlignment(1) = 5
                        ' The format mask prints the code with a dot between its two pairs of
                        ' digits.
                        grCot.Text = VBLibrary.VB6Methods.Format6(oFolha.CodFolha, "0#\.0#", 0, 0)

                        grCot.Col = 2
                        grCot.Text = CR77Lib.oModObj.CR_fGetNomeFolha(CR77Lib.P_EmpTpFolha, oFolha.CodFolha)


                        ' i is reused here to hold the payroll type, which CR_fCaracFolhaLit
                        ' receives below with the characteristic.
                        i = CR77Lib.oModObj.CR_fGetTipoFolha(CR77Lib.P_EmpTpFolha, oFolha.CodFolha)

                        grCot.Col = 3
                        grCot.ColAlignment(3) = 5
                        grCot.Text = ""

                        grCot.Col = 4
                        grCot.ColAlignment(4) = 5
                        grCot.Text = VBLibrary.VB6Methods.Format6(oFolha.DtInicVigencia, "dd/mm/yyyy", 0, 0)

                        grCot.Col = 5
                        grCot.ColAlignment(5) = 5
                        grCot.Text = VBLibrary.VB6Methods.Format6(oFolha.DtFimVigencia, "dd/mm/yyyy", 0, 0)


                        grCot.Col = 6
                        grCot.ColAlignment(6) = 5
                        grCot.Text = CR77Lib.CR_fCaracFolhaLit(oFolha.CaracFolha, i)

                        ' A Reserva starting with "1" marks the payroll as not open; any other
                        ' first character marks it open.
                        If Strings.Left(oFolha.Reserva, 1) = "1" Then
                            FolhaAberta = False
                        Else
                            FolhaAberta = True
                        End If

                        iFolha = iFolha + 1

                        ' The grid gains a row whenever the next write position would be past its
                        ' last row.
                        If iFolha > grCot.Rows - 1 Then grCot.Rows = iFolha + 1
                    End If
                    oFolha.LeProximo()
                End While
            Next
        Next

        If iFolha = 0 Then
            Me.grCot.Row = 1 : grCot.Col = 1
            grCot.Text = "<tabela vazia>"
        End If

        ' Grid, generate button and tab 3 are enabled even when the table is empty.
        Me.grCot.Enabled = True : Me.cmdGeraCtbl.Enabled = True
        SSTab1.TabEnabled(3) = True

LiberaVar:

        ' Runs on every exit, including errors, so the hourglass is always restored.
        grCot.Row = 1 : grCot.Col = 0

        oFolha = Nothing

        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

' Errors are only reported, then the cleanup above runs.
ErrorHandler:
        CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Busca Folhas")
        Resume LiberaVar

    End Sub

    Private Sub cmdDesmEmpTodos_Click() Handles cmdDesmEmpTodos.Click
        Dim i As Short

        ' Clears every company selection, so cmdBuscaFolhas_Click would then refuse to search.
        For i = 0 To lstEmpresa.ListCount - 1
            lstEmpresa.Selected(i) = False
        Next i
    End Sub

    Private Sub CmdDesTodasFolhas_Click() Handles CmdDesTodasFolhas.Click
        Dim i As Short

        ' Starts at row 1 and clears the column 3 picture only on rows whose column 0 holds a
        ' company code.
        For i = 1 To grCot.Rows - 1
            grCot.Row = i
            grCot.Col = 0
            If grCot.Text <> "" Then
                grCot.Col = 3
                grCot.CellPicture = VBLibrary.VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
        Next i
    End Sub

    Private Sub CmdDesTodos_Click() Handles CmdDesTodos.Click
        Dim i As Short

        ' Clears every payroll-type selection in the list.
        For i = 0 To lstTpFolha.ListCount - 1
            lstTpFolha.Selected(i) = False
        Next i
    End Sub
End Class
