' Builds a payroll summary by project allocation and stores it as rows that a report then prints.
' When the print button is pressed, sImprime checks the project range and the optional quotation,
' then clears this workstation's earlier rows for report code FRTPRJ. It reads payroll headers
' joined to their allocation rows and saves, through oFolRes, detail lines per person plus project
' and company totals, then sets up and runs Report1. The header rows are walked in sorted order,
' and each row's project and person keys are compared with those of the group being built.
' Labelled blocks inside sImprime serve as subroutines, driven by a stack of return codes. The
' picklist, the quotation dialog and the option buttons fill the form fields that sImprime reads.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports CRCalendar80
Imports CRSegMgr80.CtrlSeguranca
Imports CRAudit80
Imports CRCfgMgr80
Imports CRRegMgr80
Imports CRCnxMgr80
Imports CRLicMgr80
Imports CRLgnMgr80

Friend Class f77RateioProjPagResumoNvImp
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Payroll header rows joined to their allocation rows. sImprime opens it once to count the
    ''' rows and again to walk the sorted detail.
    ''' </summary>
    Dim dsethd As ADODB.Recordset                        'Variavel de conexao com o Banco de Dados
    ''' <summary>
    ''' Item rows of one person, with their RUBRICA type and print flag. The TrataPes block reopens
    ''' it for each new person or project.
    ''' </summary>
    Dim dsetdt As ADODB.Recordset

    Dim nroPrm As Short                                               'Numero de erros

    ''' <summary>
    ''' Row buffer for the summary table. Header fields stay set between saves, so each block
    ''' overwrites only the fields it needs before calling Salva.
    ''' </summary>
    Dim oFolRes As New o76FolhaResumo

    ''' <summary>
    ''' Keys of the row being read. They are compared with the ...Ant keys to decide which group is
    ''' closed and which totals are written.
    ''' </summary>
    Dim iNroFilialAtu As Short
    Dim sCodLotacaoAtu As String = ""

    ''' <summary>
    ''' Keys of the group whose items are held in vtProv, vtDesc and vtAxBs. The temp1 block updates
    ''' them only after that group has been written out.
    ''' </summary>
    Dim iNroFilialAnt As Short
    Dim sCodLotacaoAnt As String = ""
    Dim lCodPessoaAnt As Integer


    ''' <summary>
    ''' Item lists of the current person, used from index 1 upward with slot 0 left empty. They hold
    ''' earnings (type P), deductions (type D) and types A or B, each in item-code order.
    ''' </summary>
    Dim vtProv() As TD_Proventos
    Dim vtDesc() As TD_Proventos
    Dim vtAxBs() As TD_Proventos

    ''' <summary>
    ''' Running totals indexed directly by the item code, so codes must lie in 0 to 5000. There is
    ''' one array each for the project, branch and company levels.
    ''' </summary>
    Dim vtLot(5000) As TD_Proventos
    Dim vtFil(5000) As TD_Proventos
    Dim vtEmp(5000) As TD_Proventos

    ''' <summary>
    ''' Counts of people with at least one printed item, kept per level. ttColLot and ttColEmp
    ''' become TotColab on the project and company total rows.
    ''' </summary>
    Dim ttColLot As Integer
    Dim ttColFil As Integer
    Dim ttColEmp As Integer

    ''' <summary>
    ''' Sequence number given to each saved row. It is set back to 0 at the start of every detail
    ''' row, so it numbers only the rows written while that row is handled.
    ''' </summary>
    Dim NroSeql As Integer

    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios

    Dim iMetodoRateio As Short

    ''' <summary>
    ''' Passes the chosen indicator to the modal quotation dialog through shared globals and reads
    ''' its answer back the same way. An empty F_DataCotacao clears all four quotation fields.
    ''' sImprime then refuses to run while an indicator is still filled in.
    ''' </summary>
    Private Sub cmdCotacao_Click() Handles cmdCotacao.Click
        F_ratCodIndic = txCodIndic.Text
        F_ratNomeIndic = txNomeIndic.Text
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        f77Cotacao.Show(1, Nothing)
        VBLibrary.VB6Methods.DoEvents6()
        If F_DataCotacao <> "" Then
            txeDataCotac.Text = VBLibrary.VB6Methods.Format6(F_DataCotacao, "dd/mm/yyyy", 0, 0)
            txValorCotac.Text = VBLibrary.VB6Methods.Format6(F_ValorCotacao, "#,###,##0.00", 0, 0)
            txMultiplCotac.Text = VBLibrary.VB6Methods.Format6(F_MultCotacao, "#,###,##0.00", 0, 0)
            txDivisCotac.Text = VBLibrary.VB6Methods.Format6(F_DivCotacao, "#,###,##0.00", 0, 0)
        Else
            txeDataCotac.Text = ""
            txValorCotac.Text = ""
            txMultiplCotac.Text = ""
            txDivisCotac.Text = ""
        End If
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

    '----------------------------------------------------------------------------------------------
    Private Sub sImprime()
        '----------------------------------------------------------------------------------------------
        Dim GoSubStack As New Stack(Of Integer)

        ' Any runtime error jumps to TrataErro, which shows it and resumes at Final. Every exit
        ' therefore closes the recordsets and ends the progress window. Each jump into a labelled
        ' block first pushes a code, and RetornoGoSub pops that code to come back.
        On Error GoTo TrataErro

        Dim dCotac As Double
        Dim iTotReg As Double

        Dim sSQL_Detalhe As String = ""
        Dim sSQL_Comum As String = ""

        Dim sSelFormula As String = ""
        Dim varTotFunc

        Dim iResp As Short
        Dim iQtdRegs As Integer
        Dim I As Integer
        Dim iControle As Short
        Dim iCont As Short
        Dim iQtdProv_idx As Short
        Dim iQtdDesc_idx As Short
        Dim iQtdAxBs_idx As Short

        ' An end project without a start project is refused. A start alone is copied to the end,
        ' so the range covers that single project.
        If (txNomeLotacao.Text = "") And (txNomeLotacaoF.Text <> "") Then
            oErr.CR_Msg(24, MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Crítica")
            cmdPLst(0).SetFocus()
            Exit Sub
        End If
        If (txNomeLotacao.Text <> "") And (txNomeLotacaoF.Text = "") Then
            txNomeLotacaoF.Text = txNomeLotacao.Text
        End If

        ' Conversion factor applied to every amount; without an indicator it stays 1. For example,
        ' quotation 5.20, multiplier 1 and divisor 2 give 5.20 × 1 / 2 = 2.6, so each value is
        ' multiplied by 2.6.
        dCotac = 1
        If Trim(txCodIndic.Text) <> "" Then
            If (Not VBLibrary.VB6Methods.IsDate6(txeDataCotac.Text)) Or Trim(txValorCotac.Text) = "" Or Trim(txMultiplCotac.Text) = "" Or Trim(txDivisCotac.Text) = "" Then
                oErr.CR_Msg(273, MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Crítica")
                cmdCotacao.SetFocus()
                Exit Sub
            End If
            dCotac = CDbl(txValorCotac.Text) * CDbl(txMultiplCotac.Text) / CDbl(txDivisCotac.Text)
        End If

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        ' Sets the workstation and report code on oFolRes before Exclui. The report's selection
        ' formula later filters on these same keys plus the company.
        oFolRes.NroEstacao = HSIS.NroEstacao
        oFolRes.CodRelatorio = "FRTPRJ"
        oFolRes.Exclui()

        With oProgresso
            .CR_iAtivaGlobal = False
            .CR_iPermiteInterromper = False
            .CR_iTituloJanela = "Folha de Pagamento/Resumo"
            .CR_iTituloProcesso = "Processando..."
        End With

        ' Shared FROM/WHERE clause. It restricts headers to the chosen company, competence,
        ' secondary sheet type, validity start and sheet characteristic, and joins each header to
        ' its allocation rows on six sheet keys. Text values have their quotes doubled before
        ' being embedded.
        sSQL_Comum = " FROM"
        sSQL_Comum = sSQL_Comum & " FICHAFINANC_HEADER, RATEIO_PROJETO_ATIV"         '-- tabelas --------------

        sSQL_Comum = sSQL_Comum & " WHERE fihCodEmpresa = '" & Replace(RT_sCodEmpresa, "'", "''") & "'"

        sSQL_Comum = sSQL_Comum & " AND fihDataCompet = " & RT_lCompetencia
        sSQL_Comum = sSQL_Comum & " AND fihTipoFolhaSecund = '" & Replace(RT_sTpFolha, "'", "''") & "'"
        sSQL_Comum = sSQL_Comum & " AND fihDtInicVigencia >= " & oLib.CR_FormatData(RT_dDtIniVig, HSIS.BDClasse)
        sSQL_Comum = sSQL_Comum & " AND fihCaracFolha = " & RT_iFolhaComplem


        sSQL_Comum = sSQL_Comum & " AND fihCodPessoa = rtpCodPessoa"
        sSQL_Comum = sSQL_Comum & " AND fihDataCompet =  rtpDataCompet"
        sSQL_Comum = sSQL_Comum & " AND fihTipoFolha = rtpTipoFolha"
        sSQL_Comum = sSQL_Comum & " AND fihTipoFolhaSecund = rtpTipoFolhaSecund"
        sSQL_Comum = sSQL_Comum & " AND fihDtInicVigencia = rtpDtInicVigencia"
        sSQL_Comum = sSQL_Comum & " AND fihCaracFolha = rtpCaracFolha"

        ' The project range filter is applied only with the third selection option. optOpc_Click
        ' forces the per-project summary for that option.
        If optOpc(2).Value = True Then
            sSQL_Comum = sSQL_Comum & " AND rtpCodProjeto >= '" & Replace(txNomeLotacao.Text, "'", "''") & "'"
            sSQL_Comum = sSQL_Comum & " AND rtpCodProjeto <= '" & Replace(txNomeLotacaoF.Text, "'", "''") & "'"
        End If

        ' For any calculation type other than 2, the validity end is bounded as well. With type 2
        ' only the start bound applies.
        If RT_iTipoFlCalc <> 2 Then
            sSQL_Comum = sSQL_Comum & " AND fihDtFimVigencia <= " & oLib.CR_FormatData(RT_dDtFimVig, HSIS.BDClasse)
        End If


        sSQL_Detalhe = "SELECT  fihCodPessoa "
        sSQL_Detalhe = sSQL_Detalhe & sSQL_Comum


        ' The rows are walked one by one only to count them. The count sizes the progress step and
        ' detects an empty selection.
        dsethd = HSIS.BDConexao.Execute(sSQL_Detalhe, , 0)

        iQtdRegs = 0
        Do While Not dsethd.EOF
            iQtdRegs = iQtdRegs + 1
            dsethd.MoveNext()
        Loop

        ' An empty result shows message 289 and goes straight to Final, so nothing is written or
        ' printed. Otherwise each row is worth 100 / count percent: with 400 rows, each row
        ' advances the bar by 0.25.
        If iQtdRegs = 0 Then
            oErr.CR_Msg(289, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Crítica")
            oProgresso.CR_Termina()
            GoTo Final
        Else
            varTotFunc = 100 / iQtdRegs
        End If

        '--- DELIMITANDO O SQL DO DETALHE ------------------------------------------------

        sSQL_Detalhe = "SELECT * "
        ' Same filter with all columns. Rows are sorted by person, or by project then person for
        ' the per-project summary, so a group's rows arrive together and a change of key marks a
        ' break.
        sSQL_Detalhe = sSQL_Detalhe & sSQL_Comum

        '-- Ordena o SELECT dos detalhes COM BASE NOS DADOS DA COMUM do tipo de quebra
        If (opRes(0).Value = True) Or (opRes(1).Value = True) Then
            sSQL_Detalhe = sSQL_Detalhe & " ORDER BY rtPCodPessoa ASC"
        ElseIf opRes(2).Value = True Then
            sSQL_Detalhe = sSQL_Detalhe & " ORDER BY rtpCodProjeto, rtpCodPessoa ASC"
        End If

        dsethd.Close()
        dsethd = HSIS.BDConexao.Execute(sSQL_Detalhe, , 0)

        I = 0

        ' Counters start at zero for every run, because the form's fields persist between runs.
        ttColLot = 0
        ttColFil = 0
        ttColEmp = 0

        NroSeql = 0


        ' The previous keys are seeded from the first row, so that row never counts as a break; it
        ' exists because the count was non-zero. The project key is filled only in the per-project
        ' summary. In the other summaries it stays empty, and CodLotacao gets the placeholder
        ' string.
        iNroFilialAnt = 0
        sCodLotacaoAnt = ""

        If opRes(1).Value = True Then
            iNroFilialAnt = 0
            sCodLotacaoAnt = ""
        ElseIf opRes(2).Value = True Then
            iNroFilialAnt = 0
            sCodLotacaoAnt = dsethd.Fields("rtpCodProjeto").Value
        End If

        lCodPessoaAnt = dsethd.Fields("rtpCodPessoa").Value

        ' Fills the header part of the buffer for the first person, just as temp1 does for later
        ' people. TipoQuebraRelatorio follows the chosen summary type (1 to 3), and only the
        ' per-project type sets TipoQuebraLotacao to 1.
        With oFolRes
            .NroEstacao = HSIS.NroEstacao
            .CodRelatorio = "FRTPRJ"
            .CodEmpresa = RT_sCodEmpresa
            If opRes(0).Value = True Then
                .TipoQuebraRelatorio = 1
                .TipoQuebraLotacao = 0
            ElseIf opRes(1).Value = True Then
                .TipoQuebraRelatorio = 2
                .TipoQuebraLotacao = 0
            Else
                .TipoQuebraRelatorio = 3
                .TipoQuebraLotacao = 1
            End If

            .NroFilial = iNroFilialAnt

            If sCodLotacaoAnt = "" Then
                .CodLotacao = "XXXXXXXXXXXXXXXXX"
                .Matricula = dsethd.Fields("fihNroMatrExterno").Value
            Else
                .CodLotacao = sCodLotacaoAnt
                .Matricula = dsethd.Fields("fihNroMatrExterno").Value
            End If

            .CodPessoa = lCodPessoaAnt
            .NomeColaborador = dsethd.Fields("fihNomeExtenso").Value
            .DepSalFamilia = CShort(dsethd.Fields("fihDepSalFamilia").Value)
            .DepIRRF = CShort(dsethd.Fields("fihDepIRRF").Value)
            .CodCargo = dsethd.Fields("fihCodCargo").Value
            .Salario = CDbl(oLib.CR_fFormataValor(dsethd.Fields("fihSalario").Value))

        End With

        ' Each row either belongs to the group being built or closes it. Closing means writing the
        ' group, writing the matching totals, resetting the header and loading the new person's
        ' items. Every path ends at ProxReg.
        Do While Not dsethd.EOF

            ' Branch keys are 0 for every summary type here, so the branch comparison always
            ' matches. A break therefore comes from the project or person key.
            NroSeql = 0
            iNroFilialAtu = 0
            sCodLotacaoAtu = ""

            If opRes(1).Value = True Then
                iNroFilialAtu = 0
                sCodLotacaoAtu = ""
            ElseIf opRes(2).Value = True Then
                iNroFilialAtu = 0
                sCodLotacaoAtu = dsethd.Fields("rtpCodProjeto").Value
            End If

            If iNroFilialAnt = iNroFilialAtu Then
                If sCodLotacaoAnt = sCodLotacaoAtu Then
                    ' Several rows of one person (one per allocation row) lead to a single load,
                    ' because TrataPes reads all of that person's items at once. iControle starts
                    ' at 0 and is set to 1 after the first load, so this branch loads only the
                    ' run's first person. Later people are loaded in the break branches.
                    If lCodPessoaAnt = dsethd.Fields("fihCodPessoa").Value Then
                        If iControle = 0 Then
                            GoSubStack.Push(1)
                            GoTo TrataPes
Retorno1:
                            iControle = 1
                        End If
                    Else
                        ' New person in the same group: write the previous person's lines, then
                        ' reset the header to this row, then load the new items. Code 4 returns
                        ' straight to ProxReg.
                        GoSubStack.Push(2)
                        GoTo ImprimePes
Retorno2:
                        GoSubStack.Push(3)
                        GoTo temp1
Retorno3:
                        GoSubStack.Push(4)
                        GoTo TrataPes
                    End If
                Else
                    ' Project changed. The previous person's lines come first, then the project
                    ' totals while oFolRes still holds the old project code. Only then does temp1
                    ' switch the header to the new project. Swapping these steps would file the
                    ' totals under the new project.
                    GoSubStack.Push(5)
                    GoTo ImprimePes
Retorno5:
                    If opRes(2).Value = True Then
                        GoSubStack.Push(6)
                        GoTo TrataLot
                    End If
Retorno6:
                    GoSubStack.Push(7)
                    GoTo temp1
Retorno7:
                    GoSubStack.Push(8)
                    GoTo TrataPes
                End If
            Else
                ' Branch-change path: it follows the project break with one more total level
                ' (TrataFil) before the header is reset.
                GoSubStack.Push(9)
                GoTo ImprimePes
Retorno9:
                If opRes(2).Value = True Then
                    GoSubStack.Push(10)
                    GoTo TrataLot
                End If
Retorno10:
                If (opRes(1).Value = True) Or (opRes(2).Value = True) Then
                    GoSubStack.Push(11)
                    GoTo TrataFil
                End If
Retorno11:
                GoSubStack.Push(12)
                GoTo temp1
Retorno12:
                GoSubStack.Push(13)
                GoTo TrataPes
            End If

ProxReg:
            I = I + 1

            '-- Atualiza Progresso
            oProgresso.CR_SetProgresso("Folha de Pagamento/Resumo - Rateio", CShort(I * varTotFunc))

            dsethd.MoveNext()

        Loop

        ' The last group never meets a break, so its lines and open totals are written here. The
        ' per-project summary adds project then branch totals, the per-branch summary adds branch
        ' totals, and every type ends with company totals. Code 17 rejoins the per-branch path at
        ' Retorno15.
        GoSubStack.Push(14)
        GoTo ImprimePes
Retorno14:
        If opRes(1).Value = True Then
            GoSubStack.Push(15)
            GoTo TrataFil
        ElseIf opRes(2).Value = True Then
            GoSubStack.Push(16)
            GoTo TrataLot
Retorno16:
            GoSubStack.Push(17)
            GoTo TrataFil
        End If
Retorno15:
        GoSubStack.Push(18)
        GoTo TrataEmp
Retorno18:

        ' Report setup runs only after all rows are saved. It logs on with the stored connection
        ' settings.
        CR_s77SetRPreviewDim(Report1, Me.Caption)

        Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)

        ' Keeps only rows with this workstation, company and report code, which are the keys the
        ' rows above were saved with.
        sSelFormula = "{FOLHA_RESUMO.NroEstacao} = " & HSIS.NroEstacao
        sSelFormula = sSelFormula & " AND {FOLHA_RESUMO.CodEmpresa} = '" & RT_sCodEmpresa & "'"
        sSelFormula = sSelFormula & " AND {FOLHA_RESUMO.CodRelatorio} = 'FRTPRJ'"

        Report1.SelectionFormula = sSelFormula

        ' Header values for the report. The number passed with each formula is its slot.
        Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
        Report1.SetFormula("DtCompetAux= '" & RT_lCompetencia & "'", 1)
        Report1.SetFormula("DtInicVig= '" & RT_dDtIniVig & "'", 2)
        Report1.SetFormula("DtFimVig= '" & RT_dDtFimVig & "'", 3)
        Report1.SetFormula("TipoFolha= '" & RT_sTpFolha & "'", 4)
        Report1.SetFormula("DenomRotina= '" & RT_sNomeFolha & "'", 5)

        If RT_iFolhaComplem = 0 Then
            Report1.SetFormula("CaracFolha= 'Normal'", 6)
        Else
            Report1.SetFormula("CaracFolha= 'Complementar'", 6)
        End If

        ' The ordering choice is passed only to the report; the detail query's sort above does not
        ' depend on it.
        If opOrdEm(0).Value = True Then
            Report1.SetFormula("TpClassif= 1", 7)
        Else
            Report1.SetFormula("TpClassif= 2", 7)
        End If

        If opRes(0).Value = True Then
            Report1.SetFormula("TpRel= 1", 9)
        ElseIf opRes(1).Value = True Then
            Report1.SetFormula("TpRel= 2", 9)
        Else
            Report1.SetFormula("TpRel= 3", 9)
        End If

        ' The report file name is built from a base name. A false result from Action(1) shows the
        ' report's own error code and message.
        Report1.ReportFileName = CR_f76MontaNomeExterno("rrfrpr", False, 0)

        If Not Report1.Action(1) Then
            iResp = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Impressão", 0)
        End If

' Shared exit for success, empty result and errors. It closes whichever recordsets are still open.
Final:

        If Not dsethd Is Nothing AndAlso dsethd.State <> ADODB.ObjectStateEnum.adStateClosed Then dsethd.Close()
        If Not dsetdt Is Nothing AndAlso dsetdt.State <> ADODB.ObjectStateEnum.adStateClosed Then dsetdt.Close()
        oProgresso.CR_Termina()
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub
TrataErro:
        ' Shows the error, then resumes at Final for cleanup.
        iResp = oErr.CR_ExibeErros(Err.Number, Err.Description, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Impressão", 0)
        Resume Final
        Resume

TrataPes:

        ' Reloads every rubrica of the current person (and project, for project breaks), matched on the same sheet keys
        ' as the main join.
        sSQL_Detalhe = "SELECT  RATEIO_PROJETO_ATIV.*, RUBRICA.rubTipo, RUBRICA.rubIndImpressao"
        ' The previous item recordset is closed before reuse. The project condition applies only
        ' in the per-project summary, so in the other summaries a person's items from every
        ' project are read together.
        sSQL_Detalhe = sSQL_Detalhe & " FROM RATEIO_PROJETO_ATIV, RUBRICA "
        sSQL_Detalhe = sSQL_Detalhe & " WHERE rtpCodPessoa = " & dsethd.Fields("rtpCodPessoa").Value

        sSQL_Detalhe = sSQL_Detalhe & " AND rtpDataCompet = " & dsethd.Fields("fihDataCompet").Value
        sSQL_Detalhe = sSQL_Detalhe & " AND rtpTipoFolha = '" & Replace(dsethd.Fields("fihTipoFolha").Value & "", "'", "''") & "'"
        sSQL_Detalhe = sSQL_Detalhe & " AND rtpTipoFolhaSecund = '" & Replace(dsethd.Fields("fihTipoFolhaSecund").Value & "", "'", "''") & "'"
        sSQL_Detalhe = sSQL_Detalhe & " AND rtpDtInicVigencia = " & oLib.CR_FormatData(CStr(dsethd.Fields("fihDtInicVigencia").Value), HSIS.BDClasse)
        sSQL_Detalhe = sSQL_Detalhe & " AND rtpCaracFolha = " & dsethd.Fields("fihCaracFolha").Value
        If opRes(2).Value = True Then sSQL_Detalhe = sSQL_Detalhe & " AND rtpCodProjeto = '" & Replace(dsethd.Fields("rtpCodProjeto").Value & "", "'", "''") & "'"

        sSQL_Detalhe = sSQL_Detalhe & " AND rtpCodigoRubrica = rubCodigoRubrica"

        sSQL_Detalhe = sSQL_Detalhe & " ORDER BY rtpCodigoRubrica"

        If Not dsetdt Is Nothing AndAlso dsetdt.State <> ADODB.ObjectStateEnum.adStateClosed Then dsetdt.Close()
        dsetdt = HSIS.BDConexao.Execute(sSQL_Detalhe, , 0)


        ' Resetting the counts is what empties the lists. ImprimePes reads only up to these
        ' counts, so any older slots are ignored.
        iQtdProv_idx = 0
        iQtdDesc_idx = 0
        iQtdAxBs_idx = 0

        Do While Not dsetdt.EOF

            ' Print flag 2, 3, 6 or 7 puts the item on the person's lines; flag 4, 5, 6 or 7 adds
            ' it to the totals. Flags 6 and 7 do both, and any other value does neither. The
            ' column follows the RUBRICA type, so an item of another type with a line flag is
            ' dropped.
            Select Case dsetdt.Fields("rubIndImpressao").Value

                Case 2, 3, 6, 7

                    If dsetdt.Fields("rubTipo").Value = "P" Then
                        iQtdProv_idx = iQtdProv_idx + 1
                        ReDim Preserve vtProv(iQtdProv_idx)
                        vtProv(iQtdProv_idx).Rub = dsetdt.Fields("rtpCodigoRubrica").Value
                        vtProv(iQtdProv_idx).Refer = oLib.CR_fFormataValor(dsetdt.Fields("rtpValorReferencia").Value)
                        ' The amount is converted with dCotac, then rounded to two decimals by
                        ' formatting and parsing back. For example, 100.005 × 2.6 = 260.013 is
                        ' stored as 260.01. The reference value is not converted.
                        vtProv(iQtdProv_idx).Valor = CDbl(VBLibrary.VB6Methods.Format6(CDbl(oLib.CR_fFormataValor(dsetdt.Fields("rtpValorMonetario").Value)) * dCotac, "#,##0.00", 0, 0))

                    ElseIf dsetdt.Fields("rubTipo").Value = "D" Then
                        iQtdDesc_idx = iQtdDesc_idx + 1
                        ReDim Preserve vtDesc(iQtdDesc_idx)
                        vtDesc(iQtdDesc_idx).Rub = dsetdt.Fields("rtpCodigoRubrica").Value
                        vtDesc(iQtdDesc_idx).Refer = oLib.CR_fFormataValor(dsetdt.Fields("rtpValorReferencia").Value)
                        vtDesc(iQtdDesc_idx).Valor = CDbl(VBLibrary.VB6Methods.Format6(CDbl(oLib.CR_fFormataValor(dsetdt.Fields("rtpValorMonetario").Value)) * dCotac, "#,##0.00", 0, 0))

                    ElseIf (dsetdt.Fields("rubTipo").Value = "A") Or (dsetdt.Fields("rubTipo").Value = "B") Then
                        iQtdAxBs_idx = iQtdAxBs_idx + 1
                        ReDim Preserve vtAxBs(iQtdAxBs_idx)
                        vtAxBs(iQtdAxBs_idx).Rub = dsetdt.Fields("rtpCodigoRubrica").Value
                        vtAxBs(iQtdAxBs_idx).Refer = oLib.CR_fFormataValor(dsetdt.Fields("rtpValorReferencia").Value)
                        vtAxBs(iQtdAxBs_idx).Valor = CDbl(VBLibrary.VB6Methods.Format6(CDbl(oLib.CR_fFormataValor(dsetdt.Fields("rtpValorMonetario").Value)) * dCotac, "#,##0.00", 0, 0))

                    End If

                Case Else

            End Select

            Select Case dsetdt.Fields("rubIndImpressao").Value

                Case 4, 5, 6, 7
                    ' The slot is the item code itself, so the same code from several people adds
                    ' up. Branch totals accumulate for summary types 2 and 3; project totals only
                    ' for type 3.
                    vtEmp(CInt(dsetdt.Fields("rtpCodigoRubrica").Value)).Rub = dsetdt.Fields("rtpCodigoRubrica").Value
                    vtEmp(CInt(dsetdt.Fields("rtpCodigoRubrica").Value)).Refer += CDbl(oLib.CR_fFormataValor(dsetdt.Fields("rtpValorReferencia").Value))
                    vtEmp(CInt(dsetdt.Fields("rtpCodigoRubrica").Value)).Valor += CDbl(VBLibrary.VB6Methods.Format6(CDbl(oLib.CR_fFormataValor(dsetdt.Fields("rtpValorMonetario").Value)) * dCotac, "#,##0.00", 0, 0))

                    If (opRes(1).Value = True) Or (opRes(2).Value = True) Then
                        vtFil(CInt(dsetdt.Fields("rtpCodigoRubrica").Value)).Rub = dsetdt.Fields("rtpCodigoRubrica").Value
                        vtFil(CInt(dsetdt.Fields("rtpCodigoRubrica").Value)).Refer += CDbl(oLib.CR_fFormataValor(dsetdt.Fields("rtpValorReferencia").Value))
                        vtFil(CInt(dsetdt.Fields("rtpCodigoRubrica").Value)).Valor += CDbl(VBLibrary.VB6Methods.Format6(CDbl(oLib.CR_fFormataValor(dsetdt.Fields("rtpValorMonetario").Value)) * dCotac, "#,##0.00", 0, 0))
                    End If

                    If opRes(2).Value = True Then
                        vtLot(CInt(dsetdt.Fields("rtpCodigoRubrica").Value)).Rub = dsetdt.Fields("rtpCodigoRubrica").Value
                        vtLot(CInt(dsetdt.Fields("rtpCodigoRubrica").Value)).Refer += CDbl(oLib.CR_fFormataValor(dsetdt.Fields("rtpValorReferencia").Value))
                        vtLot(CInt(dsetdt.Fields("rtpCodigoRubrica").Value)).Valor += CDbl(VBLibrary.VB6Methods.Format6(CDbl(oLib.CR_fFormataValor(dsetdt.Fields("rtpValorMonetario").Value)) * dCotac, "#,##0.00", 0, 0))
                    End If

                Case Else

            End Select

            dsetdt.MoveNext()
        Loop

        GoTo RetornoGoSub

ImprimePes:

        If (iQtdProv_idx <> 0) Or (iQtdDesc_idx <> 0) Or (iQtdAxBs_idx <> 0) Then

            ttColLot += 1
            ttColFil += 1
            ttColEmp += 1

            For iCont = 1 To 5000

                ' The loop leaves through RetornoGoSub once the index passes all three counts, so
                ' 5000 is only an upper bound.
                If (iCont > iQtdProv_idx) And (iCont > iQtdDesc_idx) And (iCont > iQtdAxBs_idx) Then
                    GoTo RetornoGoSub
                End If

                If iQtdProv_idx >= iCont Then
                    oFolRes.CodRubrica1 = vtProv(iCont).Rub
                    oFolRes.Referencia1 = vtProv(iCont).Refer
                    oFolRes.Valor1 = vtProv(iCont).Valor
                Else
                    oFolRes.CodRubrica1 = 0
                    oFolRes.Referencia1 = 0
                    oFolRes.Valor1 = 0
                End If

                If iQtdDesc_idx >= iCont Then
                    oFolRes.CodRubrica2 = vtDesc(iCont).Rub
                    oFolRes.Referencia2 = vtDesc(iCont).Refer
                    oFolRes.Valor2 = vtDesc(iCont).Valor
                Else
                    oFolRes.CodRubrica2 = 0
                    oFolRes.Referencia2 = 0
                    oFolRes.Valor2 = 0
                End If

                If iQtdAxBs_idx >= iCont Then
                    oFolRes.CodRubrica3 = vtAxBs(iCont).Rub
                    oFolRes.Referencia3 = vtAxBs(iCont).Refer
                    oFolRes.Valor3 = vtAxBs(iCont).Valor
                Else
                    oFolRes.CodRubrica3 = 0
                    oFolRes.Referencia3 = 0
                    oFolRes.Valor3 = 0
                End If

                NroSeql += 1
                oFolRes.NroSequencia = NroSeql
                oFolRes.TipoSecao = 0
                oFolRes.Salva(1)
            Next
        End If

        GoTo RetornoGoSub

TrataLot:

        '-- Imprime os totais da lotacao ----------------------------------------------
        For iCont = 1 To 5000
            ' Writes one section-1 row per non-zero slot, with the total in column 1 and the
            ' person fields blanked. Every slot is then cleared, so the next project starts from
            ' zero; slot 0 is neither written nor cleared.
            If vtLot(iCont).Rub <> 0 Then
                oFolRes.CodRubrica1 = vtLot(iCont).Rub
                oFolRes.Referencia1 = vtLot(iCont).Refer
                oFolRes.Valor1 = vtLot(iCont).Valor

                oFolRes.CodRubrica2 = 0
                oFolRes.Referencia2 = 0
                oFolRes.Valor2 = 0
                oFolRes.CodRubrica3 = 0
                oFolRes.Referencia3 = 0
                oFolRes.Valor3 = 0

                oFolRes.CodPessoa = 0
                oFolRes.NomeColaborador = ""

                NroSeql += 1
                oFolRes.NroSequencia = NroSeql
                oFolRes.TipoSecao = 1
                oFolRes.Salva(1)
            End If

            vtLot(iCont).Rub = 0
            vtLot(iCont).Refer = 0
            vtLot(iCont).Valor = 0
        Next

        ' Closing row of the project, section 2. It carries the number of people counted since the
        ' last project total; that count then restarts.
        oFolRes.CodRubrica1 = 0
        oFolRes.Referencia1 = 0
        oFolRes.Valor1 = 0
        oFolRes.CodRubrica2 = 0
        oFolRes.Referencia2 = 0
        oFolRes.Valor2 = 0
        oFolRes.CodRubrica3 = 0
        oFolRes.Referencia3 = 0
        oFolRes.Valor3 = 0

        oFolRes.CodPessoa = 0
        oFolRes.NomeColaborador = ""
        oFolRes.TotColab = ttColLot

        NroSeql += 1
        oFolRes.NroSequencia = NroSeql
        oFolRes.TipoSecao = 2
        oFolRes.Salva(1)


        ttColLot = 0

        GoTo RetornoGoSub

TrataFil:

        ' Returns at once, so no branch-level rows are written.
        GoTo RetornoGoSub

TrataEmp:

        '-- Imprime os totais da empresa ----------------------------------------------
        For iCont = 1 To 5000

            ' Writes one section-5 row per non-zero code, like TrataLot does. The fixed values
            ' 31000, the placeholder string and 9999999 replace the branch, project and
            ' registration fields on company rows.
            If vtEmp(iCont).Rub <> 0 Then


                oFolRes.CodRubrica1 = vtEmp(iCont).Rub
                oFolRes.Referencia1 = vtEmp(iCont).Refer
                oFolRes.Valor1 = vtEmp(iCont).Valor

                oFolRes.CodRubrica2 = 0
                oFolRes.Referencia2 = 0
                oFolRes.Valor2 = 0
                oFolRes.CodRubrica3 = 0
                oFolRes.Referencia3 = 0
                oFolRes.Valor3 = 0

                oFolRes.NroFilial = 31000

                oFolRes.CodLotacao = "XXXXXXXXXXXXXXXXX"

                oFolRes.CodPessoa = 0
                oFolRes.Matricula = 9999999
                oFolRes.NomeColaborador = ""

                NroSeql += 1
                oFolRes.NroSequencia = NroSeql
                oFolRes.TipoSecao = 5
                oFolRes.Salva(1)

            End If

            vtEmp(iCont).Rub = 0
            vtEmp(iCont).Refer = 0
            vtEmp(iCont).Valor = 0
        Next

        ' Closing company row, section 6, with the people count of the whole run.
        oFolRes.CodRubrica1 = 0
        oFolRes.Referencia1 = 0
        oFolRes.Valor1 = 0
        oFolRes.CodRubrica2 = 0
        oFolRes.Referencia2 = 0
        oFolRes.Valor2 = 0
        oFolRes.CodRubrica3 = 0
        oFolRes.Referencia3 = 0
        oFolRes.Valor3 = 0

        oFolRes.NroFilial = 31000
        oFolRes.CodLotacao = "XXXXXXXXXXXXXXXXX"

        oFolRes.CodPessoa = 0
        oFolRes.Matricula = 9999999
        oFolRes.NomeColaborador = ""
        oFolRes.TotColab = ttColEmp

        NroSeql += 1
        oFolRes.NroSequencia = NroSeql
        oFolRes.TipoSecao = 6
        oFolRes.Salva(1)

        GoTo RetornoGoSub

temp1:

        ' Cuts the lists down to one empty slot, and makes the current row's keys the new group's
        ' keys. It is reached only after the previous group has been written and before TrataPes
        ' loads the new items.
        ReDim vtProv(0)
        ReDim vtDesc(0)
        ReDim vtAxBs(0)

        iNroFilialAnt = iNroFilialAtu
        sCodLotacaoAnt = sCodLotacaoAtu
        lCodPessoaAnt = dsethd.Fields("rtpCodPessoa").Value

        ' Header filled from the current row, the same way as the block before the loop.
        With oFolRes
            .NroEstacao = HSIS.NroEstacao
            .CodRelatorio = "FRTPRJ"
            .CodEmpresa = RT_sCodEmpresa

            If opRes(0).Value = True Then
                .TipoQuebraRelatorio = 1
                .TipoQuebraLotacao = 0
            ElseIf opRes(1).Value = True Then
                .TipoQuebraRelatorio = 2
                .TipoQuebraLotacao = 0
            Else
                .TipoQuebraRelatorio = 3
                .TipoQuebraLotacao = 1
            End If

            .NroFilial = iNroFilialAnt

            If sCodLotacaoAnt = "" Then
                .CodLotacao = "XXXXXXXXXXXXXXXXX"
                .Matricula = dsethd.Fields("fihNroMatrExterno").Value
            Else
                .CodLotacao = sCodLotacaoAnt
                .Matricula = dsethd.Fields("fihNroMatrExterno").Value
            End If

            .CodPessoa = lCodPessoaAnt
            .NomeColaborador = dsethd.Fields("fihNomeExtenso").Value
            .DepSalFamilia = CShort(dsethd.Fields("fihDepSalFamilia").Value)
            .DepIRRF = CShort(dsethd.Fields("fihDepIRRF").Value)
            .CodCargo = dsethd.Fields("fihCodCargo").Value
            .Salario = CDbl(oLib.CR_fFormataValor(dsethd.Fields("fihSalario").Value))

        End With

RetornoGoSub:
        ' Pops the code pushed before the jump. Codes 4, 8 and 13 go to ProxReg because TrataPes
        ' is the last step of their branch. An empty stack raises error 3, which TrataErro
        ' reports.
        If GoSubStack.Count = 0 Then
            Err.Raise(3)
        End If
        Select Case GoSubStack.Pop()
            Case 1
                GoTo Retorno1
            Case 2
                GoTo Retorno2
            Case 3
                GoTo Retorno3
            Case 4
                GoTo ProxReg
            Case 5
                GoTo Retorno5
            Case 6
                GoTo Retorno6
            Case 7
                GoTo Retorno7
            Case 8
                GoTo ProxReg
            Case 9
                GoTo Retorno9
            Case 10
                GoTo Retorno10
            Case 11
                GoTo Retorno11
            Case 12
                GoTo Retorno12
            Case 13
                GoTo ProxReg
            Case 14
                GoTo Retorno14
            Case 15
                GoTo Retorno15
            Case 16
                GoTo Retorno16
            Case 17
                GoTo Retorno15
            Case 18
                GoTo Retorno18
        End Select

    End Sub

    ''' <summary>
    ''' Sets up the shared picklist by button index. Indexes 0 and 3 are the start and end project,
    ''' taken from PROJETO and keeping rows whose prjHabilitado is 0 or null. Index 2 is a cascading
    ''' list of economic indicators. The choice comes back in PL1_Change with the same index.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        PL1.Indice = Index

        Select Case Index
            Case Is = 0, 3
                PL1.Titulo = "Projetos"
                PL1.Campo1 = "prjCodProjeto"
                PL1.Campo2 = "prjDenominacao"
                PL1.Sql = "PROJETO WHERE (prjHabilitado = 0 OR prjHabilitado Is Null)"
                PL1.SqlOrdCod = "ORDER BY prjCodProjeto ASC"
                PL1.SqlOrdAlfa = "ORDER BY prjDenominacao ASC"

            Case 2
                PL1.Tipo = CRPLst80.crEnumTipoPickList.crPL_Cascata
                PL1.Titulo = "Indic. Econômicos"
                PL1.Campo1 = "iecCodIndicEconomico"
                PL1.Campo2 = "iecDenominacao"
                PL1.Sql = "INDIC_ECONOMICO"
                PL1.SqlOrdCod = "ORDER BY iecCodIndicEconomico ASC"
        End Select

        PL1.Ativa()
    End Sub

    ''' <summary>
    ''' SAI unloads the form and IMPRIME runs sImprime. Both errors and normal ends restore the
    ''' mouse pointer.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal Button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo TrataErro
        Dim iResp As Short

        Select Case Button.Key
            Case Is = "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub
            Case Is = "IMPRIME"
                Call sImprime()
            Case Else
                'Do Nothing
        End Select

Saida:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub
TrataErro:
        iResp = oErr.CR_ExibeErros(Err.Number, Err.Description, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Operação", 0)
        Resume Saida
    End Sub

    '---------------------------------------------------------------
    Private Sub Form_Load() Handles MyBase.Load
        '---------------------------------------------------------------
        Call setaHelpContextID(Me)

        ' Creates a fresh report manager and gives oFolRes the database class and connection it
        ' saves through. I_ProcGeracaoAtivo is incremented here and decremented in Form_Unload.
        Me.Icon = FMDI.Icon
        CR_s76CenterForm(Me)

        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR_s77SetRPreviewDim(Report1, Me.Caption)

        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0000001")

        oFolRes.BDClasse = HSIS.BDClasse
        oFolRes.BDConexao = HSIS.BDConexao

        I_ProcGeracaoAtivo = I_ProcGeracaoAtivo + 1

    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        ' Errors are ignored, so a failure while releasing the arrays cannot skip the decrement of
        ' I_ProcGeracaoAtivo.
        On Error Resume Next

        VBLibrary.VB6ArrayMethods.Erase6(vtProv)
        VBLibrary.VB6ArrayMethods.Erase6(vtDesc)
        VBLibrary.VB6ArrayMethods.Erase6(vtAxBs)
        VBLibrary.VB6ArrayMethods.ClearArray6(vtLot)
        VBLibrary.VB6ArrayMethods.ClearArray6(vtFil)
        VBLibrary.VB6ArrayMethods.ClearArray6(vtEmp)

        I_ProcGeracaoAtivo = I_ProcGeracaoAtivo - 1
    End Sub

    Private Sub optOpc_Click(ByRef Index As Short)

        ' Only the first option allows all three summary types. Any other option forces and locks
        ' the per-project summary.
        If optOpc(0).Value = True Then
            opRes(0).Enabled = True
            opRes(1).Enabled = True
            opRes(2).Enabled = True
        Else
            opRes(0).Enabled = False
            opRes(1).Enabled = False
            opRes(2).Enabled = True
            opRes(2).Value = True
        End If

    End Sub

    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        ' Status False means nothing was chosen. Clearing the indicator also clears the quotation
        ' and disables its button, so sImprime keeps dCotac at 1. Status True copies the returned
        ' code, plus the name for the indicator.
        If Status = False Then
            Select Case Indice
                Case 0
                    txNomeLotacao.Text = ""
                Case 2
                    txCodIndic.Text = ""
                    txNomeIndic.Text = ""
                    cmdCotacao.Enabled = False

                    txeDataCotac.Text = ""
                    txValorCotac.Text = ""
                    txMultiplCotac.Text = ""
                    txDivisCotac.Text = ""
                Case 3
                    txNomeLotacaoF.Text = ""
            End Select
        Else
            Select Case Indice
                Case 0
                    txNomeLotacao.Text = PL1.Retorno1
                Case 2
                    txCodIndic.Text = PL1.Retorno1
                    txNomeIndic.Text = PL1.Retorno2
                    cmdCotacao.Enabled = True
                Case 3
                    txNomeLotacaoF.Text = PL1.Retorno1
            End Select
        End If

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        Dim iResp As Short
        ' Shows the picklist's error and restores the pointer that cmdPlst_Click set to an
        ' hourglass.
        oErr.CR_TrataErros(CodErro, Descricao, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Picklist")
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

End Class
