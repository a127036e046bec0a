' Exports the financial movement titles picked in the form's list to one or more text files, whose
' name and record layout depend on the session's CustomID. Control runs through a count of
' matching records, a folder prompt, and a first per-customization step that opens the output file
' and writes any file header. Two export passes over the same record set follow, first for
' supplier type "I" and then for type "G", and a cleanup block is shared by every exit. Titulos
' (o77MovFinDetalhe) acts as a cursor: its keys and OrdemSet are set before MontaSetExportacao
' restarts the set, fields are read while Retorno is 0, and LeProximo advances it. The file number
' iBanco, the counters iSeq, iContTit and iSequencia, and the grouping key sPreChave carry over
' from one pass to the next, so later passes continue the earlier numbering.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary

Partial Friend Class f77MovimentoFinHeader
    Inherits VB6Form

    ''' <summary>
    ''' Handles the export button. Nothing is exported unless at least one list item is selected;
    ''' otherwise a warning is shown and the cleanup block runs. The selection becomes a filter
    ''' string, and that filter drives both the record count and every later MontaSetExportacao
    ''' call. Normal completion, the empty paths and error paths all end at TrataErroFim, which
    ''' closes the file and restores the form.
    ''' </summary>
    Private Sub cmdGeraExportacao_Click() Handles cmdGeraExportacao.Click
        Dim bGerarSCR As Boolean
        Dim iAI As Short
        Dim iRet As Short
        Dim sTempo As String
        Dim iBanco As Short
        Dim iBase As Short

        Dim sSql As String
        Dim msExportacao As String

        Dim aRet() As Object

        ' Any runtime error from here on, including failures while opening files or writing lines,
        ' jumps to TrataErro. The handler resumes at TrataErroFim, so the output file is still
        ' closed and the progress window ended.
        On Error GoTo TrataErro

        Dim Titulos As o77MovFinDetalhe
        ' Semicolon-separated layout used by the CST0083, CST0137 and CST0214 branches. One
        ' instance is refilled for every line written.
        Dim Fin As New TD_MovFinanceiro(True)
        Dim Fol As TD_MovFinanceiro_CST0060
        ' Layout of the 25-column semicolon-separated lines written by the CST0036 branches.
        Dim TXT As New TD_MovFinanceiro_CST0036(True)
        ' The CST0104 record types are written as plain concatenations, with no separators: FP
        ' file header, TT title header, DD supplier line and DS counter-entry lines.
        Dim HeaderArquivo As New TD_MovFinanceiro_CST0104_HeaderArquivo(True)
        Dim CabecalhoDocumento As New TD_MovFinanceiro_CST0104_CabecalhoDocumento(True)
        Dim ItensFornecedores As New TD_MovFinanceiro_CST0104_ItensFornecedores(True)
        ' Holds the DS lines of one supplier group so they can be written after that group's DD
        ' line, whose total is only known once the whole group has been read. Entries are used
        ' from index 1.
        Dim ContraPartida() As TD_MovFinanceiro_CST0104_ContraPartida
        Dim sArray() As String
        Dim i As Integer
        ' Holds the record count first. It is then reset and reused as the number of records
        ' processed, which drives the progress bar.
        Dim iSequencia As Integer
        ' CST0036 uses this for the number in the 2E column and CST0060 uses it as the group
        ' number. CST0104 reuses it as the index and size of ContraPartida.
        Dim iSeq As Integer
        ' Percentage points added to the progress bar for each record processed.
        Dim iBarFat As Single
        Dim sFornecedor As String
        Dim sEmpFil As String
        Dim sCodSiglaArea As String
        Dim sDescEspPgto As String
        Dim sData As String
        Dim sDataVencimento As String
        Dim sTitulo_Ant As String
        Dim sEspPgto_Ant As String
        Dim sResp_ID_EMP_FIL_Ant As String
        Dim sResp_TipoPessoa_Ant As String
        Dim sResp_TipoPessoa_Benef As String
        Dim sResp_Matric_Benef As String
        Dim dTotal As Double
        Dim sValor As String
        Dim sDadosBanco As String
        Dim sDadosAgencia As String
        Dim sDadosConta As String
        Dim sDadosDigito As String
        Dim sDadosTitular As String
        Dim sTitularConta As String
        Dim bDadosBank As Boolean
        Dim iCodMatrPessoa As Integer
        ' Running record number of the CST0104 file. Every FP, TT, DD and DS line carries its
        ' current value, and the counter is then incremented.
        Dim iContTit As Integer
        Dim sArquivo As String
        Dim sLinha As String
        Dim sCgc As String
        Dim sCgfEspec As String
        Dim z As Boolean
        Dim sTAbela As String

        ' CST0060 grouping key. A change of key raises the group number in iSeq. It is not reset
        ' between passes.
        Dim sPreChave As String

        ' At least one title must be picked. The Else branch at the very end only shows a warning.
        If lstTitulos.SelCount > 0 Then

            msExportacao = ""
            ' A filter is built only when some, but not all, items are selected. When everything
            ' is selected msExportacao stays empty, so the count and the record sets are opened
            ' with an empty filter string.
            If lstTitulos.SelCount > 0 And lstTitulos.ListCount <> lstTitulos.SelCount Then

                ReDim aRet(iBase)
                For i = 0 To (lstTitulos.ListCount - 1)
                    If lstTitulos.Selected(i) Then
                        ' Each list entry is split on "-" and its first piece, trimmed, is taken
                        ' as the title code. For example, "123 - X" gives 123 and appends
                        ' "$[123],".
                        sArray = VB6Methods.Split6(Trim(lstTitulos.List(i)), "-", -1, CompareMethod.Binary)
                        msExportacao = msExportacao & "$[" & Trim(sArray(0)) & "],"
                    End If
                Next

                ' Drops the trailing comma, so picks 123 and 456 yield "$[123],$[456]". The string
                ' is never empty here, because the guard above required a selection.
                msExportacao = VB.Left(msExportacao, VB6Methods.Len6(msExportacao) - 1)

            End If

            ' Titulos is the cursor object for the whole export. Its connection and database class
            ' come from the login session.
            Titulos = New o77MovFinDetalhe
            With Titulos
                .BDConexao = CR77LibLogin.HSIS.BDConexao
                .BDClasse = CR77LibLogin.HSIS.BDClasse
                ' CbLista's text is split by position: the first 10 characters are the generation
                ' date, position 11 is skipped, and the next 8 characters are the generation time.
                .ID_DATA_GERACAO = VB.Left(CbLista.Text, 10)
                .ID_HORA_GERACAO = Mid(CbLista.Text, 12, 8)
                ' The competence comes from the masked text box as typed. CST0104 later slices it
                ' by position and CST0060 writes it out unchanged.
                .ID_COMPETENCIA = MskCompet.Text
                .ID_EMP_CODIGO_HUMANUS = CR77LibLogin.HSIS.CodEmpresa

                ' Counts the records matching the keys and the filter. A result of zero leads to
                ' the no-movement message in the Else branch further down.
                iSequencia = .ContaSetExportacao(msExportacao)

                If iSequencia > 0 Then

                    ' Each record read adds this many percentage points. With 40 records the bar
                    ' advances by 2.5 per record and reaches 100 at the fortieth.
                    iBarFat = 100 / iSequencia

                    ' The count is no longer needed. From here on iSequencia counts records
                    ' processed across all passes.
                    iSequencia = 0

                    ' The CST0036 numbering of the 2E column starts at 1 and is not reset later,
                    ' so it runs through both passes.
                    iSeq = 1

                    ' The temporary directory is placed in the shared CTLib.gsDiretorio before the
                    ' modal folder dialog is shown. Whatever that field holds afterwards, plus a
                    ' backslash, becomes the output folder sTempo.
                    CTLib.gsDiretorio = CR77LibLogin.HSIS.DiretorioTemp
                    f77SelDiretorio.Show(1, Nothing)

                    sTempo = CTLib.gsDiretorio & "\"

                    ' The keys are assigned again before the set is reopened, so the set used for
                    ' file naming has the same generation date, time, competence and company as
                    ' the one that was counted.
                    .ID_DATA_GERACAO = VB.Left(CbLista.Text, 10)
                    .ID_HORA_GERACAO = Mid(CbLista.Text, 12, 8)
                    .ID_COMPETENCIA = MskCompet.Text
                    .ID_EMP_CODIGO_HUMANUS = CR77LibLogin.HSIS.CodEmpresa

                    ' Opens the record set so the first record's fields (area, species, due date)
                    ' can be used to name the CST0036 file below.
                    .MontaSetExportacao(msExportacao)

                    ' The progress window cannot be interrupted by the user and starts at 0
                    ' percent. CR_Termina in the cleanup block closes it.
                    With CR77Lib.oProgresso
                        .CR_iAtivaGlobal = False
                        .CR_iPermiteInterromper = False
                        .CR_iTituloJanela = "Exportação Movimento Financeiro"
                        .CR_iTituloProcesso = "Inicializando ..."
                        iRet = .CR_SetProgresso("", 0)
                    End With

                    ' First step per customization: open the output file and, for CST0104, write
                    ' the file header. CST0083, CST0137 and CST0214 open their files inside each
                    ' pass instead, because each of their passes names its own file. A CustomID
                    ' not listed here opens no file.
                    Select Case CR77LibLogin.HSIS.CustomID

                        Case "CST0036"

                            ' Area description taken from the first record of the set. It becomes
                            ' the second part of the file name.
                            sCodSiglaArea = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""

                            ' Payment species mapped through fGetDePara. The mapped value, not the
                            ' raw code, goes into the file name.
                            sDescEspPgto = fGetDePara("FIN_ESPECIE_PAGTO", VB6SpecialMethods.ByVal6(Of String)(.ID_ESPECIE_PAGAMENTO), "") & ""

                            sData = .ID_DATA_VENCIMENTO & ""
                            ' Keeps characters 1-2, 4-5 and 7-10 of the due date, so a value
                            ' shaped dd/mm/yyyy becomes ddmmyyyy.
                            sDataVencimento = Mid(sData, 1, 2) & Mid(sData, 4, 2) & Mid(sData, 7, 4)

                            ' FreeFile6 supplies an unused file number. A non-zero iBanco is what
                            ' tells the cleanup block that a file must be closed.
                            iBanco = VB6FileMethods.FreeFile6(0)
                            ' Name pattern is company_area_species_due.csv inside the chosen
                            ' folder.
                            sArquivo = sTempo & CR77LibLogin.HSIS.CodEmpresa & "_" & sCodSiglaArea & "_" & sDescEspPgto & "_" & sDataVencimento & ".csv"
                            ' Opened for output, so an existing file with the same name is
                            ' overwritten. If the file cannot be opened, the error goes to
                            ' TrataErro.
                            VB6FileMethods.FileOpen6(iBanco, sArquivo, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

                        Case "CST0060"

                            ' Mapped company code. It is used in the file name and as the first
                            ' part of every CST0060 grouping key in both passes.
                            sEmpFil = fGetDePara("EMPRESA", CR77LibLogin.HSIS.CodEmpresa, "") & ""

                            ' Here sDataVencimento holds the generation date, not a due date,
                            ' formatted as ddmmyyyy.
                            sDataVencimento = VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "ddmmyyyy", 0, 0)

                            ' Reads company parameter 3000 into sCgfEspec. That value serves as a
                            ' per-company file counter.
                            z = CR77Lib.oFAD.CR_fGetParametrosSistema(CRLibFAD80.crEnumFAD_TipoGEF.crGEF_Empresa, CR77LibLogin.HSIS.CodEmpresa, 0, 3000, sCgfEspec)

                            ' An empty or zero counter starts at 1; otherwise it is incremented,
                            ' so a stored 7 gives 8 for this file. With Option Strict Off, the sum
                            ' is converted back into the string variable.
                            If Val(sCgfEspec & "") = 0 Then
                                sCgfEspec = "1"
                            Else
                                sCgfEspec = Val(sCgfEspec) + 1
                            End If

                            ' The new counter is saved before the file is created, so a later
                            ' export gets the next number even if this one stops with an error.
                            ' The value passes through CR_fCheckTexto, and the company code below
                            ' has its quotes doubled for the SQL literal.
                            sSql = "UPDATE PARAMETRO_EMPRESA SET parEmpConteudoParam = '" & CR77Lib.oLib.CR_fCheckTexto(sCgfEspec) & "'"
                            sSql = sSql & " WHERE parEmpCodEmpresa = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "' AND parEmpNroSequencial = 3000"
                            CR77LibLogin.HSIS.BDConexao.Execute(sSql)

                            iBanco = VB6FileMethods.FreeFile6(0)
                            ' Name pattern is mappedcompany_ddmmyyyy_counter.txt, so counter 8
                            ' produces a name ending in _8.txt. Both passes write to this file.
                            sArquivo = sTempo & sEmpFil & "_" & sDataVencimento & "_" & sCgfEspec & ".txt"
                            VB6FileMethods.FileOpen6(iBanco, sArquivo, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

                        Case "CST0104"

                            iBanco = VB6FileMethods.FreeFile6(0)
                            ' One file per generation date, named yyyymmdd.txt. Both passes append
                            ' to it through the same iBanco.
                            sArquivo = sTempo & VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "yyyymmdd", 0, 0) & ".txt"
                            VB6FileMethods.FileOpen6(iBanco, sArquivo, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

                            ' The FP header is written only when the set has a first record. Its
                            ' record number is 0.
                            If .Retorno = 0 Then

                                iContTit = 0

                                ' File header fields are: record type FP, mapped company,
                                ' generation date as yyyymmdd, an empty field and the record
                                ' number.
                                HeaderArquivo.C001.Value = "FP"
                                HeaderArquivo.C002.Value = fGetDePara("EMPRESA", VB6SpecialMethods.ByVal6(Of String)(Titulos.ID_EMP_CODIGO_HUMANUS), "") & ""
                                HeaderArquivo.C003.Value = VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "yyyymmdd", 0, 0) & ""
                                HeaderArquivo.C004.Value = ""
                                ' Record numbers are right-aligned to 5 digits with leading zeros:
                                ' 7 becomes 00007, and 123456 would keep only its last five
                                ' digits, 23456.
                                HeaderArquivo.C005.Value = VB.Right(VB6Methods.String6(5, "0") & CStr(iContTit), 5) & ""

                                sLinha = ""
                                sLinha = sLinha & HeaderArquivo.C001.Value
                                sLinha = sLinha & HeaderArquivo.C002.Value
                                sLinha = sLinha & HeaderArquivo.C003.Value
                                sLinha = sLinha & HeaderArquivo.C004.Value
                                sLinha = sLinha & HeaderArquivo.C005.Value

                                ' The header goes out before any title data, so it is the first
                                ' line of the file.
                                VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                ' The first TT title header will carry number 1.
                                iContTit = iContTit + 1

                            End If

                    End Select

                    ' First export pass, using the same keys but restricted to supplier type I.
                    ' Each Case below reopens the set with MontaSetExportacao, so whatever is
                    ' assigned before that call (type, OrdemSet) shapes the records returned.
                    .ID_DATA_GERACAO = VB.Left(CbLista.Text, 10)
                    .ID_HORA_GERACAO = Mid(CbLista.Text, 12, 8)
                    .ID_COMPETENCIA = MskCompet.Text
                    .ID_EMP_CODIGO_HUMANUS = CR77LibLogin.HSIS.CodEmpresa
                    .ID_TIPO_FORNECEDOR = "I"

                    Select Case CR77LibLogin.HSIS.CustomID

                        Case "CST0036"

                            ' The break test below compares each record only with the previous
                            ' one. Records of one species and title therefore have to arrive next
                            ' to each other to yield a single line, and this sort order is set
                            ' before reopening.
                            .OrdemSet = 1

                            .MontaSetExportacao(msExportacao)

                            If .Retorno = 0 Then

                                ' Empty previous keys make the first record count as a break.
                                sEspPgto_Ant = ""
                                sTitulo_Ant = ""

                                ' Runs until Retorno is no longer 0; LeProximo at the bottom of
                                ' the loop advances the cursor and updates Retorno.
                                While .Retorno = 0

                                    ' Called for every record with the current company and branch.
                                    ' sCgfEspec, which later fills column 2, is passed in here.
                                    bGerarSCR = CR77Lib.oModObj.CR_fGetCgcCEICompleto(.ID_EMP_CODIGO_HUMANUS, .ID_FILIAL_CODIGO_HUMANUS, sCgfEspec, sCgc)
                                    ' Width of the zero-padded title in column 25, chosen so that
                                    ' species plus title take 9 characters. For species 12, iAI is
                                    ' 7; title 345 becomes 0000345, giving 120000345.
                                    iAI = 9 - VB6Methods.Len6(Titulos.ID_ESPECIE_PAGAMENTO)

                                    'se ocorrer quebra de espécie de pagamento ou titulo
                                    If sEspPgto_Ant <> .ID_ESPECIE_PAGAMENTO Or sTitulo_Ant <> .ID_TITULO Then

                                        ' Cleared so a title whose header lookup fails cannot
                                        ' reuse the previous title's amount or holder text.
                                        sValor = ""
                                        sDadosTitular = ""

                                        'carrega dados do pre-cabecalho
                                        bDadosBank = False

                                        ' A separate header object is queried for this species and
                                        ' title, so the Titulos cursor does not move.
                                        With New o77MovFinHeader

                                            .BDConexao = CR77LibLogin.HSIS.BDConexao
                                            .BDClasse = CR77LibLogin.HSIS.BDClasse

                                            .ID_DATA_GERACAO = Titulos.ID_DATA_GERACAO
                                            .ID_HORA_GERACAO = Titulos.ID_HORA_GERACAO
                                            .ID_EMP_CODIGO_HUMANUS = Titulos.ID_EMP_CODIGO_HUMANUS
                                            .ID_COMPETENCIA = Titulos.ID_COMPETENCIA

                                            ' Extra condition appended to the header query, using
                                            ' the same $[...] placeholder form as the selection
                                            ' filter.
                                            .SqlComplementar = " AND ID_ESPECIE_PAGAMENTO =$[" & Titulos.ID_ESPECIE_PAGAMENTO & "] AND ID_TITULO =$[" & Titulos.ID_TITULO & "]"

                                            ' Opens the header set. The title's total and
                                            ' description are read only if it reports Retorno 0.
                                            .MontaSetComp()

                                            If .Retorno = 0 Then

                                                ' Title total expressed in cents as text: 1234.5
                                                ' becomes 123450.
                                                sValor = CDbl(.ID_VALOR_TOTAL_TITULO) * 100 & ""
                                                ' Species description from the header, written in
                                                ' column 19.
                                                sDadosTitular = .ID_ESPECIE_PAGAMENTO_DENOM & ""
                                                ' Only titles with a header record produce a line.
                                                ' The other records of the title still advance the
                                                ' progress bar.
                                                bDadosBank = True

                                            End If
                                        End With

                                        ' These properties belong to Titulos again, since the
                                        ' header object's With block has ended. Remembering them
                                        ' stops later records of the same species and title from
                                        ' writing another line.
                                        sEspPgto_Ant = .ID_ESPECIE_PAGAMENTO
                                        sTitulo_Ant = .ID_TITULO

                                        If bDadosBank Then

                                            sResp_ID_EMP_FIL_Ant = ""
                                            sResp_TipoPessoa_Ant = ""
                                            sResp_TipoPessoa_Benef = ""
                                            sResp_Matric_Benef = ""

                                            If sResp_ID_EMP_FIL_Ant <> .ID_EMP_CODIGO_HUMANUS Or _
                                              sResp_TipoPessoa_Ant <> .ID_FILIAL_CODIGO_HUMANUS Or _
                                              sResp_TipoPessoa_Benef <> .ID_TIPO_PESSOA_COLABORADOR Or _
                                              sResp_Matric_Benef <> .ID_MATRICULA_COLABORADOR Then

                                                ' The current record's company, branch, person type
                                                ' and registration become the keys for looking up
                                                ' the employee's bank data.
                                                sResp_ID_EMP_FIL_Ant = .ID_EMP_CODIGO_HUMANUS & ""
                                                sResp_TipoPessoa_Ant = .ID_FILIAL_CODIGO_HUMANUS & ""

                                                sResp_TipoPessoa_Benef = .ID_TIPO_PESSOA_COLABORADOR & ""
                                                sResp_Matric_Benef = .ID_MATRICULA_COLABORADOR & ""

                                                ' Table grouping derived from the person type,
                                                ' passed to the registration lookup that follows.
                                                sTAbela = CR77Lib.oModObj.CR_f77GetAgrupMatr(sResp_TipoPessoa_Benef)

                                                ' Resolves the code used to find the bank data. When
                                                ' P_InsNumMatr is 1, the branch argument is replaced
                                                ' by 0.
                                                iCodMatrPessoa = CR77Lib.oModObj.CR_fGetMatrOuPessoa(sResp_ID_EMP_FIL_Ant, (If(CR77Lib.P_InsNumMatr = 1, 0, sResp_TipoPessoa_Ant)), sTAbela, 0, (sResp_Matric_Benef), 1, 2)

                                                'Retorno dos dados bancarios
                                                bDadosBank = CR77Lib.oModObj.CR_f77BuscaDadosBancarios(iCodMatrPessoa, sDadosBanco, sDadosAgencia, sDadosConta, sDadosDigito, sTitularConta)

                                            End If

                                            TXT.C001.Value = "I"
                                            TXT.C002.Value = sCgfEspec & ""
                                            TXT.C003.Value = "FOPAG"
                                            TXT.C004.Value = "0200201"
                                            TXT.C005.Value = "MAN"
                                            TXT.C006.Value = Titulos.ID_CONTA_CONTABIL & ""
                                            TXT.C007.Value = "D"
                                            TXT.C008.Value = Titulos.ID_CPF_COLABORADOR & ""
                                            TXT.C009.Value = "FOL"
                                            TXT.C010.Value = "01"
                                            ' Generation and due dates go out as yyyymmdd in
                                            ' columns 11 and 12. Column 14 holds the total in
                                            ' cents computed above.
                                            TXT.C011.Value = VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "yyyymmdd", 0, 0) & ""
                                            TXT.C012.Value = VB6Methods.Format6(Titulos.ID_DATA_VENCIMENTO, "yyyymmdd", 0, 0) & ""
                                            TXT.C013.Value = "790"
                                            TXT.C014.Value = sValor & ""
                                            TXT.C015.Value = "1000"
                                            ' Column 16 is 2E followed by iSeq padded to 8 digits,
                                            ' so iSeq 5 gives 2E00000005.
                                            TXT.C016.Value = "2E" & VB.Right(VB6Methods.String6(8, "0") & CStr(iSeq), 8)
                                            TXT.C017.Value = "13"
                                            TXT.C018.Value = "FOPAG"
                                            TXT.C019.Value = sDadosTitular & ""
                                            ' Bank columns 20 to 24 come from
                                            ' CR_f77BuscaDadosBancarios. The type G pass leaves
                                            ' them empty.
                                            TXT.C020.Value = sDadosBanco & ""
                                            TXT.C021.Value = sDadosAgencia & ""
                                            TXT.C022.Value = sDadosConta & ""
                                            TXT.C023.Value = sDadosDigito & ""
                                            TXT.C024.Value = sTitularConta & ""
                                            TXT.C025.Value = Titulos.ID_ESPECIE_PAGAMENTO & VB.Right(VB6Methods.String6(iAI, "0") & Titulos.ID_TITULO, iAI)

                                            ' The 25 fields are joined with semicolons, with none
                                            ' after the last field.
                                            sLinha = ""
                                            sLinha = sLinha & TXT.C001.Value & ";"
                                            sLinha = sLinha & TXT.C002.Value & ";"
                                            sLinha = sLinha & TXT.C003.Value & ";"
                                            sLinha = sLinha & TXT.C004.Value & ";"
                                            sLinha = sLinha & TXT.C005.Value & ";"
                                            sLinha = sLinha & TXT.C006.Value & ";"
                                            sLinha = sLinha & TXT.C007.Value & ";"
                                            sLinha = sLinha & TXT.C008.Value & ";"
                                            sLinha = sLinha & TXT.C009.Value & ";"
                                            sLinha = sLinha & TXT.C010.Value & ";"
                                            sLinha = sLinha & TXT.C011.Value & ";"
                                            sLinha = sLinha & TXT.C012.Value & ";"
                                            sLinha = sLinha & TXT.C013.Value & ";"
                                            sLinha = sLinha & TXT.C014.Value & ";"
                                            sLinha = sLinha & TXT.C015.Value & ";"
                                            sLinha = sLinha & TXT.C016.Value & ";"
                                            sLinha = sLinha & TXT.C017.Value & ";"
                                            sLinha = sLinha & TXT.C018.Value & ";"
                                            sLinha = sLinha & TXT.C019.Value & ";"
                                            sLinha = sLinha & TXT.C020.Value & ";"
                                            sLinha = sLinha & TXT.C021.Value & ";"
                                            sLinha = sLinha & TXT.C022.Value & ";"
                                            sLinha = sLinha & TXT.C023.Value & ";"
                                            sLinha = sLinha & TXT.C024.Value & ";"
                                            sLinha = sLinha & TXT.C025.Value

                                            VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                            ' Incremented only when a line is written, so the 2E
                                            ' numbers stay consecutive and continue into the type
                                            ' G pass.
                                            iSeq = iSeq + 1

                                        End If

                                    End If

                                    'atualiza progresso
                                    iSequencia = iSequencia + 1
                                    ' Progress advances for every record read, whether or not a
                                    ' line was written.
                                    CR77Lib.oProgresso.CR_iTituloProcesso = "Processando ..."
                                    CR77Lib.oProgresso.CR_SetProgresso("", iBarFat * iSequencia)

                                    ' Moves the cursor. The loop stops once this call leaves
                                    ' Retorno non-zero.
                                    .LeProximo()
                                End While

                            End If

                        Case "CST0060"

                            ' The group key below is compared only with the previous record, so
                            ' this sort order decides which records share a group number.
                            .OrdemSet = 3
                            .MontaSetExportacao(msExportacao)

                            ' Group numbers restart for this pass; the first key change raises
                            ' iSeq to 1.
                            iSeq = 0

                            If .Retorno = 0 Then

                                While .Retorno = 0
                                    ' The species is mapped again for each record because it forms
                                    ' part of the group key.
                                    sDescEspPgto = fGetDePara("FIN_ESPECIE_PAGTO", VB6SpecialMethods.ByVal6(Of String)(.ID_ESPECIE_PAGAMENTO), "") & ""

                                    ' The key is mappedcompany-species-registration. Keys A-B-1,
                                    ' A-B-1, A-B-2 arriving in that order get group numbers 1, 1
                                    ' and 2. The key is also written in columns 3, 12 and 19.
                                    If sPreChave <> sEmpFil & "-" & sDescEspPgto & "-" & .ID_MATRICULA_COLABORADOR Then

                                        sPreChave = sEmpFil & "-" & sDescEspPgto & "-" & .ID_MATRICULA_COLABORADOR
                                        iSeq = iSeq + 1

                                    End If

                                    Fol.C001 = "H"
                                    Fol.C002 = Titulos.ID_FORNECEDOR_CODIGO & ""
                                    Fol.C003 = sPreChave & ""
                                    Fol.C004 = VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "dd/mm/yyyy", 0, 0) & ""
                                    Fol.C005 = VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "dd/mm/yyyy", 0, 0) & ""
                                    Fol.C006 = "BRL"
                                    Fol.C007 = ""
                                    Fol.C008 = VB6Methods.Format6(Titulos.ID_DATA_VENCIMENTO, "dd/mm/yyyy", 0, 0) & ""
                                    Fol.C009 = Titulos.ID_COMPETENCIA & ""
                                    Fol.C010 = "I"
                                    Fol.C011 = Titulos.ID_FORNECEDOR_CODIGO & ""
                                    Fol.C012 = sPreChave & ""
                                    Fol.C013 = iSeq & ""
                                    Fol.C014 = "N"
                                    ' Format #.00 gives two decimals with no leading zero: 1234.5
                                    ' becomes 1234.50 and 0.5 becomes .50, using the locale's
                                    ' decimal separator.
                                    Fol.C015 = VB6Methods.Format6(Titulos.ID_VALOR, "#.00", 0, 0) & ""
                                    Fol.C016 = VB6Methods.Format6(Titulos.ID_VALOR, "#.00", 0, 0) & ""
                                    ' The P line carries the supplier, key, group number, a fixed
                                    ' 1, the ledger account, cost centre, the amount twice and an
                                    ' empty last field.
                                    Fol.C017 = "P"
                                    Fol.C018 = Titulos.ID_FORNECEDOR_CODIGO & ""
                                    Fol.C019 = sPreChave & ""
                                    Fol.C020 = iSeq & ""
                                    Fol.C021 = "1"
                                    Fol.C022 = Titulos.ID_CONTA_CONTABIL & ""
                                    Fol.C023 = Titulos.ID_CENTRO_CUSTO_CODIGO & ""
                                    Fol.C024 = VB6Methods.Format6(Titulos.ID_VALOR, "#.00", 0, 0) & ""
                                    Fol.C025 = VB6Methods.Format6(Titulos.ID_VALOR, "#.00", 0, 0) & ""
                                    Fol.C026 = ""

                                    sLinha = ""
                                    sLinha = sLinha & Fol.C001 & ";"
                                    sLinha = sLinha & Fol.C002 & ";"
                                    sLinha = sLinha & Fol.C003 & ";"
                                    sLinha = sLinha & Fol.C004 & ";"
                                    sLinha = sLinha & Fol.C005 & ";"
                                    sLinha = sLinha & Fol.C006 & ";"
                                    sLinha = sLinha & Fol.C007 & ";"
                                    sLinha = sLinha & Fol.C008 & ";"
                                    sLinha = sLinha & Fol.C009

                                    ' Header line of the record, with 9 fields.
                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    sLinha = ""
                                    sLinha = sLinha & Fol.C010 & ";"
                                    sLinha = sLinha & Fol.C011 & ";"
                                    sLinha = sLinha & Fol.C012 & ";"
                                    sLinha = sLinha & Fol.C013 & ";"
                                    sLinha = sLinha & Fol.C014 & ";"
                                    sLinha = sLinha & Fol.C015 & ";"
                                    sLinha = sLinha & Fol.C016

                                    ' Item line, with 7 fields.
                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    sLinha = ""
                                    sLinha = sLinha & Fol.C017 & ";"
                                    sLinha = sLinha & Fol.C018 & ";"
                                    sLinha = sLinha & Fol.C019 & ";"
                                    sLinha = sLinha & Fol.C020 & ";"
                                    sLinha = sLinha & Fol.C021 & ";"
                                    sLinha = sLinha & Fol.C022 & ";"
                                    sLinha = sLinha & Fol.C023 & ";"
                                    sLinha = sLinha & Fol.C024 & ";"
                                    sLinha = sLinha & Fol.C025 & ";"
                                    sLinha = sLinha & Fol.C026

                                    ' Posting line, with 10 fields, the last one empty.
                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    'atualiza progresso
                                    iSequencia = iSequencia + 1
                                    CR77Lib.oProgresso.CR_iTituloProcesso = "Processando ..."
                                    CR77Lib.oProgresso.CR_SetProgresso("", iBarFat * iSequencia)

                                    ' The CST0060 file stays open here for the type G pass and is
                                    ' closed by the cleanup block.
                                    .LeProximo()

                                End While

                            End If

                        ' These three customizations share one layout. OrdemSet is not assigned in
                        ' these branches, so the set keeps whatever order the property already
                        ' holds.
                        Case "CST0083", "CST0137", "CST0214"

                            .MontaSetExportacao(msExportacao)

                            If .Retorno = 0 Then

                                ' The file name comes from the first record of this pass: company,
                                ' area, mapped species and due date as ddmmyyyy.
                                sCodSiglaArea = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""

                                sDescEspPgto = fGetDePara("FIN_ESPECIE_PAGTO", VB6SpecialMethods.ByVal6(Of String)(.ID_ESPECIE_PAGAMENTO), "") & ""

                                sData = .ID_DATA_VENCIMENTO & ""
                                sDataVencimento = Mid(sData, 1, 2) & Mid(sData, 4, 2) & Mid(sData, 7, 4)

                                iBanco = VB6FileMethods.FreeFile6(0)
                                sArquivo = sTempo & CR77LibLogin.HSIS.CodEmpresa & "_" & sCodSiglaArea & "_" & sDescEspPgto & "_" & sDataVencimento & ".csv"
                                ' Each pass of these customizations opens its own file. It is
                                ' closed at the end of the pass.
                                VB6FileMethods.FileOpen6(iBanco, sArquivo, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

                                While .Retorno = 0

                                    ' Column 4 is built from the first 4 characters of the title,
                                    ' zero padding and the registration, aiming at 9 characters.
                                    ' Title ABCD99 with registration 123 gives iAI 2 and
                                    ' ABCD00123. A registration longer than 5 characters gets no
                                    ' padding, because negative widths are clamped to 0.
                                    iAI = 9 - (4 + VB6Methods.Len6(.ID_MATRICULA_COLABORADOR))
                                    If iAI < 0 Then
                                        iAI = 0
                                    End If

                                    ' Re-mapped for every record. When the mapping comes back
                                    ' empty, column 8 falls back to the supplier code.
                                    sDescEspPgto = fGetDePara("FIN_ESPECIE_PAGTO", VB6SpecialMethods.ByVal6(Of String)(.ID_ESPECIE_PAGAMENTO), "")

                                    ' Company and branch codes used by the finance system, taken
                                    ' directly from the record.
                                    Fin.C001.Value = .ID_EMP_COD_FIN_CONTABIL & ""
                                    Fin.C002.Value = .ID_FILIAL_COD_FIN_CONTABIL & ""
                                    ' Area and payment initials are resolved through
                                    ' CR_f77GetDescrFinanc for every record.
                                    Fin.C003.Value = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""
                                    Fin.C004.Value = Microsoft.VisualBasic.Left(.ID_TITULO, 4) & VB6Methods.String6(iAI, "0") & .ID_MATRICULA_COLABORADOR
                                    Fin.C005.Value = "001"
                                    Fin.C006.Value = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO) & ""
                                    Fin.C007.Value = .ID_NATUREZA_DESPESA & ""
                                    Fin.C008.Value = If(sDescEspPgto <> "", sDescEspPgto, .ID_FORNECEDOR_CODIGO) & ""
                                    Fin.C009.Value = .ID_SERIE & ""
                                    Fin.C010.Value = .ID_DATA_EMISSAO & ""
                                    Fin.C011.Value = .ID_DATA_VENCIMENTO & ""
                                    ' Amount formatted with grouping and two decimals, then
                                    ' left-padded with spaces to 15 characters. For example,
                                    ' 1234.5 becomes 1,234.50 preceded by 7 spaces; the separators
                                    ' follow the locale.
                                    Fin.C012.Value = Microsoft.VisualBasic.Right(Space(15) & VB6Methods.Format6(.ID_VALOR, "##,##0.00", 0, 0), 15) & ""
                                    Fin.C013.Value = ""
                                    Fin.C014.Value = ""
                                    Fin.C015.Value = ""

                                    ' The 15 fields are joined with semicolons. This pass writes
                                    ' one line per record.
                                    sLinha = ""
                                    sLinha = sLinha & Fin.C001.Value & ";"
                                    sLinha = sLinha & Fin.C002.Value & ";"
                                    sLinha = sLinha & Fin.C003.Value & ";"
                                    sLinha = sLinha & Fin.C004.Value & ";"
                                    sLinha = sLinha & Fin.C005.Value & ";"
                                    sLinha = sLinha & Fin.C006.Value & ";"
                                    sLinha = sLinha & Fin.C007.Value & ";"
                                    sLinha = sLinha & Fin.C008.Value & ";"
                                    sLinha = sLinha & Fin.C009.Value & ";"
                                    sLinha = sLinha & Fin.C010.Value & ";"
                                    sLinha = sLinha & Fin.C011.Value & ";"
                                    sLinha = sLinha & Fin.C012.Value & ";"
                                    sLinha = sLinha & Fin.C013.Value & ";"
                                    sLinha = sLinha & Fin.C014.Value & ";"
                                    sLinha = sLinha & Fin.C015.Value

                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    'atualiza progresso
                                    iSequencia = iSequencia + 1
                                    CR77Lib.oProgresso.CR_iTituloProcesso = "Processando ..."
                                    CR77Lib.oProgresso.CR_SetProgresso("", iBarFat * iSequencia)

                                    .LeProximo()

                                End While

                                ' Closed here because the type G pass opens a different file.
                                ' iBanco keeps its number for the cleanup block.
                                VB6FileMethods.FileClose6(iBanco)

                            End If

                        Case "CST0104"

                            ' Title and supplier breaks compare only with the previous record, so
                            ' this order decides how TT and DD groups form.
                            .OrdemSet = 2
                            .MontaSetExportacao(msExportacao)

                            ' Empty previous keys make the first record open both a TT title
                            ' header and a DD supplier group.
                            sTitulo_Ant = ""
                            sFornecedor = ""

                            ' There is no separate Retorno check before this loop, so an empty set
                            ' simply writes nothing in this pass.
                            While .Retorno = 0

                                ' A TT line is written when the title changes. Titles are compared
                                ' only here in the outer loop, so a title change inside the
                                ' supplier loop below is seen only after that supplier group ends.
                                If sTitulo_Ant <> .ID_TITULO Then

                                    sTitulo_Ant = .ID_TITULO

                                    ''CABEÇALHO TÍTULO
                                    CabecalhoDocumento.C001.Value = "TT"
                                    CabecalhoDocumento.C002.Value = fGetDePara("EMPRESA", VB6SpecialMethods.ByVal6(Of String)(Titulos.ID_EMP_CODIGO_HUMANUS), "") & ""
                                    CabecalhoDocumento.C003.Value = "KA"
                                    ' The competence is read as month in its first 2 characters
                                    ' and year in its last 4. The result is year, month and the
                                    ' month's last day from CR_fUltimoDiaMes, giving yyyymmdd.
                                    ' Columns 4 and 5 hold the same value.
                                    CabecalhoDocumento.C004.Value = Microsoft.VisualBasic.Right(Titulos.ID_COMPETENCIA, 4) & _
                                                                    Microsoft.VisualBasic.Left(Titulos.ID_COMPETENCIA, 2) & _
                                                                    CR77Lib.oLib.CR_fUltimoDiaMes(Microsoft.VisualBasic.Left(Titulos.ID_COMPETENCIA, 2), Microsoft.VisualBasic.Right(Titulos.ID_COMPETENCIA, 4)) & ""
                                    CabecalhoDocumento.C005.Value = Microsoft.VisualBasic.Right(Titulos.ID_COMPETENCIA, 4) & _
                                                                    Microsoft.VisualBasic.Left(Titulos.ID_COMPETENCIA, 2) & _
                                                                    CR77Lib.oLib.CR_fUltimoDiaMes(Microsoft.VisualBasic.Left(Titulos.ID_COMPETENCIA, 2), Microsoft.VisualBasic.Right(Titulos.ID_COMPETENCIA, 4)) & ""
                                    CabecalhoDocumento.C006.Value = "BRL"
                                    ' Both reference columns are FOPAG followed by the competence
                                    ' as typed.
                                    CabecalhoDocumento.C007.Value = "FOPAG" & Titulos.ID_COMPETENCIA & ""
                                    CabecalhoDocumento.C008.Value = "FOPAG" & Titulos.ID_COMPETENCIA & ""
                                    CabecalhoDocumento.C009.Value = "" ''campo nulo para esta exportação
                                    ' The title header takes the next record number before the
                                    ' counter moves on.
                                    CabecalhoDocumento.C010.Value = Microsoft.VisualBasic.Right(VB6Methods.String6(5, "0") & CStr(iContTit), 5) & ""

                                    sLinha = ""
                                    sLinha = sLinha & CabecalhoDocumento.C001.Value
                                    sLinha = sLinha & CabecalhoDocumento.C002.Value
                                    sLinha = sLinha & CabecalhoDocumento.C003.Value
                                    sLinha = sLinha & CabecalhoDocumento.C004.Value
                                    sLinha = sLinha & CabecalhoDocumento.C005.Value
                                    sLinha = sLinha & CabecalhoDocumento.C006.Value
                                    sLinha = sLinha & CabecalhoDocumento.C007.Value
                                    sLinha = sLinha & CabecalhoDocumento.C008.Value
                                    sLinha = sLinha & CabecalhoDocumento.C009.Value
                                    sLinha = sLinha & CabecalhoDocumento.C010.Value

                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    iContTit = iContTit + 1

                                End If

                                ' A supplier change starts a DD group. The DD line is filled now
                                ' but written only after its DS lines are collected, because
                                ' column 5 needs their total.
                                If sFornecedor <> .ID_FORNECEDOR_CODIGO Then

                                    sFornecedor = .ID_FORNECEDOR_CODIGO
                                    ' The group total restarts for each supplier.
                                    dTotal = 0

                                    ItensFornecedores.C001.Value = "DD"
                                    ItensFornecedores.C002.Value = Titulos.ID_SERIE & ""
                                    ItensFornecedores.C003.Value = Titulos.ID_FORNECEDOR_CODIGO & ""
                                    ItensFornecedores.C004.Value = ""
                                    ItensFornecedores.C005.Value = ""
                                    ItensFornecedores.C006.Value = VB6Methods.Format6(Titulos.ID_DATA_VENCIMENTO, "yyyymmdd", 0, 0) & ""
                                    ItensFornecedores.C007.Value = "A"
                                    ItensFornecedores.C008.Value = ""
                                    ItensFornecedores.C009.Value = ""
                                    ItensFornecedores.C010.Value = ""
                                    ItensFornecedores.C011.Value = ""
                                    ItensFornecedores.C012.Value = ""
                                    ItensFornecedores.C013.Value = ""
                                    ' Expense nature from the current record, and in column 16 the
                                    ' branch mapped through fGetDePara.
                                    ItensFornecedores.C014.Value = Titulos.ID_NATUREZA_DESPESA & ""
                                    ItensFornecedores.C015.Value = ""
                                    ItensFornecedores.C016.Value = fGetDePara("FILIAL", VB6SpecialMethods.ByVal6(Of String)(Titulos.ID_FILIAL_CODIGO_HUMANUS), "") & ""
                                    ItensFornecedores.C017.Value = ""

                                    '''CONTRA-PARTIDAS
                                    iSeq = 0
                                    ' Resets ContraPartida to a single unused slot 0; entries 1 to
                                    ' n are filled below.
                                    VB6ArrayMethods.Redim6(ContraPartida, 0, iSeq)

                                    ' Consumes every consecutive record of the same supplier, one
                                    ' DS entry each. It leaves the cursor on the first record of
                                    ' the next supplier, or past the end.
                                    While sFornecedor = .ID_FORNECEDOR_CODIGO

                                        'CONTRA-PARTIDAS
                                        iSeq = iSeq + 1
                                        ' Grows the array by one while keeping earlier entries, so
                                        ' iSeq always equals the number of DS entries.
                                        VB6ArrayMethods.RedimPreserve6(ContraPartida, 0, iSeq)

                                        With ContraPartida(iSeq)

                                            .C001.Value = "DS"
                                            ' Posting key is 40 when the entry nature is "1", and
                                            ' 50 for any other value.
                                            .C002.Value = If(Titulos.ID_NATUREZA_LANCAMENTO = "1", "40", "50") & ""
                                            .C003.Value = Titulos.ID_CONTA_CONTABIL & ""
                                            ' Amount with two decimals and every comma removed,
                                            ' whether the comma is the decimal or the grouping
                                            ' separator. With a dot decimal, 1234.5 gives 1234.50;
                                            ' with a comma decimal it gives 123450.
                                            .C004.Value = Replace(VB6Methods.Format6(Titulos.ID_VALOR, "####.00", 0, 0), ",", "") & ""
                                            .C005.Value = Titulos.ID_CENTRO_CUSTO_CODIGO & ""
                                            .C006.Value = ""
                                            .C007.Value = ""
                                            .C008.Value = ""
                                            .C009.Value = ""
                                            .C010.Value = ""

                                        End With

                                        '  Somatórios
                                        dTotal = dTotal + Titulos.ID_VALOR

                                        '  Progresso
                                        iSequencia = iSequencia + 1
                                        ' Progress advances per record inside the supplier group.
                                        CR77Lib.oProgresso.CR_iTituloProcesso = "Processando ..."
                                        CR77Lib.oProgresso.CR_SetProgresso("", iBarFat * iSequencia)

                                        ' At the end of the set the supplier group ends here. The
                                        ' outer While then stops too, because Retorno is non-zero.
                                        .LeProximo()
                                        If .Retorno <> 0 Then
                                            Exit While
                                        End If

                                    End While

                                    ''### GRAVAÇÃO DO ARQUIVO
                                    ''CABEÇALHO FORNECEDOR
                                    ItensFornecedores.C005.Value = Replace(VB6Methods.Format6(dTotal, "####.00", 0, 0), ",", "") & "" ''#.00 = 2 decimais
                                    ' DD record number. The total in column 5 goes through the
                                    ' same comma removal as the DS amounts, so two entries of 100
                                    ' and 50.5 total 150.50.
                                    ItensFornecedores.C018.Value = Microsoft.VisualBasic.Right(VB6Methods.String6(5, "0") & CStr(iContTit), 5) & ""

                                    sLinha = ""
                                    sLinha = sLinha & ItensFornecedores.C001.Value
                                    sLinha = sLinha & ItensFornecedores.C002.Value
                                    sLinha = sLinha & ItensFornecedores.C003.Value
                                    sLinha = sLinha & ItensFornecedores.C004.Value
                                    sLinha = sLinha & ItensFornecedores.C005.Value
                                    sLinha = sLinha & ItensFornecedores.C006.Value
                                    sLinha = sLinha & ItensFornecedores.C007.Value
                                    sLinha = sLinha & ItensFornecedores.C008.Value
                                    sLinha = sLinha & ItensFornecedores.C009.Value
                                    sLinha = sLinha & ItensFornecedores.C010.Value
                                    sLinha = sLinha & ItensFornecedores.C011.Value
                                    sLinha = sLinha & ItensFornecedores.C012.Value
                                    sLinha = sLinha & ItensFornecedores.C013.Value
                                    sLinha = sLinha & ItensFornecedores.C014.Value
                                    sLinha = sLinha & ItensFornecedores.C015.Value
                                    sLinha = sLinha & ItensFornecedores.C016.Value
                                    sLinha = sLinha & ItensFornecedores.C017.Value
                                    sLinha = sLinha & ItensFornecedores.C018.Value

                                    ' The DD line goes out before its DS lines, and only after the
                                    ' group has been fully read.
                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    iContTit = iContTit + 1

                                    ''CONTRA-PARTIDAS
                                    For i = 1 To VB6ArrayMethods.UBound6(ContraPartida, 1)

                                        ''CONTRA-PARTIDAS
                                        With ContraPartida(i)
                                            .C011.Value = Microsoft.VisualBasic.Right(VB6Methods.String6(5, "0") & CStr(iContTit), 5) & ""
                                            sLinha = ""
                                            sLinha = sLinha & .C001.Value
                                            sLinha = sLinha & .C002.Value
                                            sLinha = sLinha & .C003.Value
                                            sLinha = sLinha & .C004.Value
                                            sLinha = sLinha & .C005.Value
                                            sLinha = sLinha & .C006.Value
                                            sLinha = sLinha & .C007.Value
                                            sLinha = sLinha & .C008.Value
                                            sLinha = sLinha & .C009.Value
                                            sLinha = sLinha & .C010.Value
                                            sLinha = sLinha & .C011.Value

                                            VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                            iContTit = iContTit + 1

                                        End With

                                    Next

                                End If

                            End While

                    End Select

                    ' Second pass, with the same keys and supplier type G. For CST0036, CST0060
                    ' and CST0104 it appends to the file opened in the first step.
                    .ID_DATA_GERACAO = VB.Left(CbLista.Text, 10)
                    .ID_HORA_GERACAO = Mid(CbLista.Text, 12, 8)
                    .ID_COMPETENCIA = MskCompet.Text
                    .ID_EMP_CODIGO_HUMANUS = CR77LibLogin.HSIS.CodEmpresa
                    .ID_TIPO_FORNECEDOR = "G"

                    Select Case CR77LibLogin.HSIS.CustomID

                        Case "CST0036"

                            .OrdemSet = 1

                            .MontaSetExportacao(msExportacao)

                            If .Retorno = 0 Then

                                sEspPgto_Ant = ""
                                sTitulo_Ant = ""

                                While .Retorno = 0

                                    ' sCgfEspec is passed again for each record, as in the first
                                    ' pass, and later fills column 2.
                                    bGerarSCR = CR77Lib.oModObj.CR_fGetCgcCEICompleto(.ID_EMP_CODIGO_HUMANUS, .ID_FILIAL_CODIGO_HUMANUS, sCgfEspec, sCgc)
                                    ' Same 9-character species-plus-title width as in the first
                                    ' pass.
                                    iAI = 9 - VB6Methods.Len6(Titulos.ID_ESPECIE_PAGAMENTO)

                                    'se ocorrer quebra de espécie de pagamento ou titulo
                                    If sEspPgto_Ant <> .ID_ESPECIE_PAGAMENTO Or sTitulo_Ant <> .ID_TITULO Then

                                        sValor = ""
                                        sDadosTitular = ""

                                        'carrega dados do pre-cabecalho
                                        bDadosBank = False

                                        ' Header lookup for this species and title, as in the
                                        ' first pass. Without a header, no line is written for the
                                        ' title.
                                        With New o77MovFinHeader

                                            .BDConexao = CR77LibLogin.HSIS.BDConexao
                                            .BDClasse = CR77LibLogin.HSIS.BDClasse

                                            .ID_DATA_GERACAO = Titulos.ID_DATA_GERACAO
                                            .ID_HORA_GERACAO = Titulos.ID_HORA_GERACAO
                                            .ID_EMP_CODIGO_HUMANUS = Titulos.ID_EMP_CODIGO_HUMANUS
                                            .ID_COMPETENCIA = Titulos.ID_COMPETENCIA

                                            .SqlComplementar = " AND ID_ESPECIE_PAGAMENTO =$[" & Titulos.ID_ESPECIE_PAGAMENTO & "] AND ID_TITULO =$[" & Titulos.ID_TITULO & "]"

                                            .MontaSetComp()

                                            If .Retorno = 0 Then

                                                ' Title total in cents, so 1234.5 becomes 123450.
                                                sValor = CDbl(.ID_VALOR_TOTAL_TITULO) * 100 & ""
                                                sDadosTitular = .ID_ESPECIE_PAGAMENTO_DENOM & ""
                                                bDadosBank = True

                                            End If
                                        End With

                                        ' Break keys are read explicitly from Titulos for the next
                                        ' comparison.
                                        sEspPgto_Ant = Titulos.ID_ESPECIE_PAGAMENTO
                                        sTitulo_Ant = Titulos.ID_TITULO

                                        If bDadosBank Then

                                            TXT.C001.Value = "I"
                                            TXT.C002.Value = sCgfEspec & ""
                                            TXT.C003.Value = "FOPAG"
                                            TXT.C004.Value = "0200201"
                                            TXT.C005.Value = "MAN"
                                            TXT.C006.Value = Titulos.ID_CONTA_CONTABIL & ""
                                            TXT.C007.Value = "D"
                                            TXT.C008.Value = Titulos.ID_NATUREZA_DESPESA_DENOM & ""
                                            TXT.C009.Value = "FOL"
                                            TXT.C010.Value = "01"
                                            TXT.C011.Value = VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "yyyymmdd", 0, 0) & ""
                                            TXT.C012.Value = VB6Methods.Format6(Titulos.ID_DATA_VENCIMENTO, "yyyymmdd", 0, 0) & ""
                                            TXT.C013.Value = "790"
                                            TXT.C014.Value = sValor & ""
                                            TXT.C015.Value = "1000"
                                            TXT.C016.Value = "2E" & VB.Right(VB6Methods.String6(8, "0") & CStr(iSeq), 8)
                                            TXT.C017.Value = "13"
                                            TXT.C018.Value = "FOPAG"
                                            TXT.C019.Value = sDadosTitular & ""
                                            ' No bank data in this pass, so columns 20 to 24 are
                                            ' written empty.
                                            TXT.C020.Value = ""
                                            TXT.C021.Value = ""
                                            TXT.C022.Value = ""
                                            TXT.C023.Value = ""
                                            TXT.C024.Value = ""
                                            TXT.C025.Value = Titulos.ID_ESPECIE_PAGAMENTO & VB.Right(VB6Methods.String6(iAI, "0") & Titulos.ID_TITULO, iAI)

                                            sLinha = ""
                                            sLinha = sLinha & TXT.C001.Value & ";"
                                            sLinha = sLinha & TXT.C002.Value & ";"
                                            sLinha = sLinha & TXT.C003.Value & ";"
                                            sLinha = sLinha & TXT.C004.Value & ";"
                                            sLinha = sLinha & TXT.C005.Value & ";"
                                            sLinha = sLinha & TXT.C006.Value & ";"
                                            sLinha = sLinha & TXT.C007.Value & ";"
                                            sLinha = sLinha & TXT.C008.Value & ";"
                                            sLinha = sLinha & TXT.C009.Value & ";"
                                            sLinha = sLinha & TXT.C010.Value & ";"
                                            sLinha = sLinha & TXT.C011.Value & ";"
                                            sLinha = sLinha & TXT.C012.Value & ";"
                                            sLinha = sLinha & TXT.C013.Value & ";"
                                            sLinha = sLinha & TXT.C014.Value & ";"
                                            sLinha = sLinha & TXT.C015.Value & ";"
                                            sLinha = sLinha & TXT.C016.Value & ";"
                                            sLinha = sLinha & TXT.C017.Value & ";"
                                            sLinha = sLinha & TXT.C018.Value & ";"
                                            sLinha = sLinha & TXT.C019.Value & ";"
                                            sLinha = sLinha & TXT.C020.Value & ";"
                                            sLinha = sLinha & TXT.C021.Value & ";"
                                            sLinha = sLinha & TXT.C022.Value & ";"
                                            sLinha = sLinha & TXT.C023.Value & ";"
                                            sLinha = sLinha & TXT.C024.Value & ";"
                                            sLinha = sLinha & TXT.C025.Value

                                            VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                            ' Raised only after a line is written, keeping the 2E
                                            ' sequence free of gaps.
                                            iSeq = iSeq + 1

                                        End If

                                    End If

                                    'atualiza progresso
                                    iSequencia = iSequencia + 1
                                    ' Progress counts every record read in this pass as well.
                                    CR77Lib.oProgresso.CR_iTituloProcesso = "Processando ..."
                                    CR77Lib.oProgresso.CR_SetProgresso("", iBarFat * iSequencia)

                                    .LeProximo()
                                End While

                            End If

                        Case "CST0060"

                            .OrdemSet = 3
                            .MontaSetExportacao(msExportacao)

                            If .Retorno = 0 Then

                                While .Retorno = 0
                                    sDescEspPgto = fGetDePara("FIN_ESPECIE_PAGTO", VB6SpecialMethods.ByVal6(Of String)(.ID_ESPECIE_PAGAMENTO), "") & ""

                                    ' Here the key ends with the generation month and year (mmyy)
                                    ' instead of the registration. All adjacent records of one
                                    ' species therefore share one group number.
                                    If sPreChave <> sEmpFil & "-" & sDescEspPgto & "-" & VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "mmyy", 0, 0) Then

                                        sPreChave = sEmpFil & "-" & sDescEspPgto & "-" & VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "mmyy", 0, 0)
                                        iSeq = iSeq + 1

                                    End If

                                    Fol.C001 = "H"
                                    Fol.C002 = Titulos.ID_FORNECEDOR_CODIGO & ""
                                    Fol.C003 = sPreChave & ""
                                    Fol.C004 = VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "dd/mm/yyyy", 0, 0) & ""
                                    Fol.C005 = VB6Methods.Format6(Titulos.ID_DATA_GERACAO, "dd/mm/yyyy", 0, 0) & ""
                                    Fol.C006 = "BRL"
                                    Fol.C007 = ""
                                    Fol.C008 = VB6Methods.Format6(Titulos.ID_DATA_VENCIMENTO, "dd/mm/yyyy", 0, 0) & ""
                                    Fol.C009 = Titulos.ID_COMPETENCIA & ""
                                    Fol.C010 = "I"
                                    Fol.C011 = Titulos.ID_FORNECEDOR_CODIGO & ""
                                    Fol.C012 = sPreChave & ""
                                    Fol.C013 = iSeq & ""
                                    Fol.C014 = "N"
                                    ' Amounts use #.00, two decimals with no leading zero, as in
                                    ' the first pass.
                                    Fol.C015 = VB6Methods.Format6(Titulos.ID_VALOR, "#.00", 0, 0) & ""
                                    Fol.C016 = VB6Methods.Format6(Titulos.ID_VALOR, "#.00", 0, 0) & ""
                                    Fol.C017 = "P"
                                    Fol.C018 = Titulos.ID_FORNECEDOR_CODIGO & ""
                                    Fol.C019 = sPreChave & ""
                                    Fol.C020 = iSeq & ""
                                    Fol.C021 = "1"
                                    Fol.C022 = Titulos.ID_CONTA_CONTABIL & ""
                                    Fol.C023 = Titulos.ID_CENTRO_CUSTO_CODIGO & ""
                                    Fol.C024 = VB6Methods.Format6(Titulos.ID_VALOR, "#.00", 0, 0) & ""
                                    Fol.C025 = VB6Methods.Format6(Titulos.ID_VALOR, "#.00", 0, 0) & ""
                                    Fol.C026 = ""

                                    sLinha = ""
                                    sLinha = sLinha & Fol.C001 & ";"
                                    sLinha = sLinha & Fol.C002 & ";"
                                    sLinha = sLinha & Fol.C003 & ";"
                                    sLinha = sLinha & Fol.C004 & ";"
                                    sLinha = sLinha & Fol.C005 & ";"
                                    sLinha = sLinha & Fol.C006 & ";"
                                    sLinha = sLinha & Fol.C007 & ";"
                                    sLinha = sLinha & Fol.C008 & ";"
                                    sLinha = sLinha & Fol.C009

                                    ' Header, item and posting lines are written per record, in
                                    ' the same order as the first pass.
                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    sLinha = ""
                                    sLinha = sLinha & Fol.C010 & ";"
                                    sLinha = sLinha & Fol.C011 & ";"
                                    sLinha = sLinha & Fol.C012 & ";"
                                    sLinha = sLinha & Fol.C013 & ";"
                                    sLinha = sLinha & Fol.C014 & ";"
                                    sLinha = sLinha & Fol.C015 & ";"
                                    sLinha = sLinha & Fol.C016

                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    sLinha = ""
                                    sLinha = sLinha & Fol.C017 & ";"
                                    sLinha = sLinha & Fol.C018 & ";"
                                    sLinha = sLinha & Fol.C019 & ";"
                                    sLinha = sLinha & Fol.C020 & ";"
                                    sLinha = sLinha & Fol.C021 & ";"
                                    sLinha = sLinha & Fol.C022 & ";"
                                    sLinha = sLinha & Fol.C023 & ";"
                                    sLinha = sLinha & Fol.C024 & ";"
                                    sLinha = sLinha & Fol.C025 & ";"
                                    sLinha = sLinha & Fol.C026

                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    'atualiza progresso
                                    iSequencia = iSequencia + 1
                                    CR77Lib.oProgresso.CR_iTituloProcesso = "Processando ..."
                                    CR77Lib.oProgresso.CR_SetProgresso("", iBarFat * iSequencia)

                                    ' Advances the cursor; the loop ends once Retorno is non-zero.
                                    .LeProximo()

                                End While

                            End If

                        ' Same 15-column layout as the first pass, but amounts are summed per
                        ' branch, species and title, and one line is written per group.
                        Case "CST0083", "CST0137", "CST0214"

                            .MontaSetExportacao(msExportacao)

                            If .Retorno = 0 Then

                                sCodSiglaArea = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""

                                ' The supplier code of the first record replaces the species in
                                ' the file name, so this pass writes to its own file.
                                sFornecedor = .ID_FORNECEDOR_CODIGO & ""

                                sData = .ID_DATA_VENCIMENTO & ""
                                sDataVencimento = Mid(sData, 1, 2) & Mid(sData, 4, 2) & Mid(sData, 7, 4)

                                iBanco = VB6FileMethods.FreeFile6(0)
                                ' Name pattern is company_area_supplier_due.csv.
                                sArquivo = sTempo & CR77LibLogin.HSIS.CodEmpresa & "_" & sCodSiglaArea & "_" & sFornecedor & "_" & sDataVencimento & ".csv"
                                VB6FileMethods.FileOpen6(iBanco, sArquivo, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

                                While .Retorno = 0

                                    ' A group starts when branch, species or title differs from
                                    ' the last group. After the inner loop, the current record
                                    ' differs in one of them or the set is exhausted, so each
                                    ' outer iteration opens the next group.
                                    If sResp_ID_EMP_FIL_Ant <> .ID_FILIAL_CODIGO_HUMANUS Or sEspPgto_Ant <> .ID_ESPECIE_PAGAMENTO Or sTitulo_Ant <> .ID_TITULO Then

                                        sResp_ID_EMP_FIL_Ant = .ID_FILIAL_CODIGO_HUMANUS
                                        sEspPgto_Ant = .ID_ESPECIE_PAGAMENTO
                                        sTitulo_Ant = .ID_TITULO

                                        ' Descriptive columns are taken from the group's first
                                        ' record.
                                        Fin.C001.Value = .ID_EMP_COD_FIN_CONTABIL & ""
                                        Fin.C002.Value = .ID_FILIAL_COD_FIN_CONTABIL & ""
                                        Fin.C003.Value = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""
                                        Fin.C004.Value = .ID_TITULO & ""
                                        Fin.C005.Value = "001"
                                        Fin.C006.Value = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO) & ""
                                        Fin.C007.Value = .ID_NATUREZA_DESPESA & ""
                                        Fin.C008.Value = .ID_FORNECEDOR_CODIGO & ""
                                        Fin.C009.Value = .ID_SERIE & ""
                                        Fin.C010.Value = .ID_DATA_EMISSAO & ""
                                        Fin.C011.Value = .ID_DATA_VENCIMENTO & ""
                                        ' Filled with the first record's amount here; it is
                                        ' replaced by the group total before the line is written.
                                        Fin.C012.Value = Microsoft.VisualBasic.Right(Space(15) & VB6Methods.Format6(.ID_VALOR, "##,##0.00", 0, 0), 15) & ""
                                        Fin.C013.Value = ""
                                        Fin.C014.Value = ""
                                        Fin.C015.Value = ""

                                        ' Adds the amount of every consecutive record sharing
                                        ' branch, species and title, advancing the cursor each
                                        ' time.
                                        While sResp_ID_EMP_FIL_Ant = .ID_FILIAL_CODIGO_HUMANUS And sEspPgto_Ant = .ID_ESPECIE_PAGAMENTO And sTitulo_Ant = .ID_TITULO And .Retorno = 0

                                            dTotal = dTotal + .ID_VALOR

                                            'atualiza progresso
                                            iSequencia = iSequencia + 1
                                            CR77Lib.oProgresso.CR_iTituloProcesso = "Processando ..."
                                            CR77Lib.oProgresso.CR_SetProgresso("", iBarFat * iSequencia)

                                            .LeProximo()

                                        End While

                                        ' Column 12 is replaced by the group total. Two records of
                                        ' 100 and 50.25 give 150.25, right-aligned in 15
                                        ' characters.
                                        Fin.C012.Value = Microsoft.VisualBasic.Right(Space(15) & VB6Methods.Format6(dTotal, "##,##0.00", 0, 0), 15) & ""

                                        sLinha = ""
                                        sLinha = sLinha & Fin.C001.Value & ";"
                                        sLinha = sLinha & Fin.C002.Value & ";"
                                        sLinha = sLinha & Fin.C003.Value & ";"
                                        sLinha = sLinha & Fin.C004.Value & ";"
                                        sLinha = sLinha & Fin.C005.Value & ";"
                                        sLinha = sLinha & Fin.C006.Value & ";"
                                        sLinha = sLinha & Fin.C007.Value & ";"
                                        sLinha = sLinha & Fin.C008.Value & ";"
                                        sLinha = sLinha & Fin.C009.Value & ";"
                                        sLinha = sLinha & Fin.C010.Value & ";"
                                        sLinha = sLinha & Fin.C011.Value & ";"
                                        sLinha = sLinha & Fin.C012.Value & ";"
                                        sLinha = sLinha & Fin.C013.Value & ";"
                                        sLinha = sLinha & Fin.C014.Value & ";"
                                        sLinha = sLinha & Fin.C015.Value

                                        VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                        ' Sum cleared so the next group starts from zero.
                                        dTotal = 0

                                    End If

                                End While

                                ' Closes this pass's file. The cleanup block may try iBanco again.
                                VB6FileMethods.FileClose6(iBanco)

                            End If

                        Case "CST0104"

                            .OrdemSet = 2
                            .MontaSetExportacao(msExportacao)

                            sTitulo_Ant = ""
                            sFornecedor = ""

                            While .Retorno = 0

                                If sTitulo_Ant <> .ID_TITULO Then

                                    sTitulo_Ant = .ID_TITULO

                                    ''CABEÇALHO TÍTULO
                                    CabecalhoDocumento.C001.Value = "TT"
                                    ' Title header fields are rebuilt from the current record,
                                    ' just as in the first pass.
                                    CabecalhoDocumento.C002.Value = fGetDePara("EMPRESA", VB6SpecialMethods.ByVal6(Of String)(Titulos.ID_EMP_CODIGO_HUMANUS), "") & ""
                                    CabecalhoDocumento.C003.Value = "KA"
                                    CabecalhoDocumento.C004.Value = Microsoft.VisualBasic.Right(Titulos.ID_COMPETENCIA, 4) & _
                                                                    Microsoft.VisualBasic.Left(Titulos.ID_COMPETENCIA, 2) & _
                                                                    CR77Lib.oLib.CR_fUltimoDiaMes(Microsoft.VisualBasic.Left(Titulos.ID_COMPETENCIA, 2), Microsoft.VisualBasic.Right(Titulos.ID_COMPETENCIA, 4)) & ""
                                    CabecalhoDocumento.C005.Value = Microsoft.VisualBasic.Right(Titulos.ID_COMPETENCIA, 4) & _
                                                                    Microsoft.VisualBasic.Left(Titulos.ID_COMPETENCIA, 2) & _
                                                                    CR77Lib.oLib.CR_fUltimoDiaMes(Microsoft.VisualBasic.Left(Titulos.ID_COMPETENCIA, 2), Microsoft.VisualBasic.Right(Titulos.ID_COMPETENCIA, 4)) & ""
                                    CabecalhoDocumento.C006.Value = "BRL"
                                    CabecalhoDocumento.C007.Value = "FOPAG" & Titulos.ID_COMPETENCIA & ""
                                    CabecalhoDocumento.C008.Value = "FOPAG" & Titulos.ID_COMPETENCIA & ""
                                    CabecalhoDocumento.C009.Value = "" ''campo nulo para esta exportação
                                    ' The title header takes the next number in the running
                                    ' sequence.
                                    CabecalhoDocumento.C010.Value = Microsoft.VisualBasic.Right(VB6Methods.String6(5, "0") & CStr(iContTit), 5) & ""

                                    sLinha = ""
                                    sLinha = sLinha & CabecalhoDocumento.C001.Value
                                    sLinha = sLinha & CabecalhoDocumento.C002.Value
                                    sLinha = sLinha & CabecalhoDocumento.C003.Value
                                    sLinha = sLinha & CabecalhoDocumento.C004.Value
                                    sLinha = sLinha & CabecalhoDocumento.C005.Value
                                    sLinha = sLinha & CabecalhoDocumento.C006.Value
                                    sLinha = sLinha & CabecalhoDocumento.C007.Value
                                    sLinha = sLinha & CabecalhoDocumento.C008.Value
                                    sLinha = sLinha & CabecalhoDocumento.C009.Value
                                    sLinha = sLinha & CabecalhoDocumento.C010.Value

                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    iContTit = iContTit + 1

                                End If

                                ' A supplier change opens a DD group whose line waits for the
                                ' group total.
                                If sFornecedor <> .ID_FORNECEDOR_CODIGO Then

                                    sFornecedor = .ID_FORNECEDOR_CODIGO
                                    dTotal = 0

                                    ItensFornecedores.C001.Value = "DD"
                                    ItensFornecedores.C002.Value = Titulos.ID_SERIE & ""
                                    ItensFornecedores.C003.Value = Titulos.ID_FORNECEDOR_CODIGO & ""
                                    ItensFornecedores.C004.Value = ""
                                    ItensFornecedores.C005.Value = ""
                                    ItensFornecedores.C006.Value = VB6Methods.Format6(Titulos.ID_DATA_VENCIMENTO, "yyyymmdd", 0, 0) & ""
                                    ItensFornecedores.C007.Value = "A"
                                    ItensFornecedores.C008.Value = ""
                                    ItensFornecedores.C009.Value = ""
                                    ItensFornecedores.C010.Value = ""
                                    ItensFornecedores.C011.Value = ""
                                    ItensFornecedores.C012.Value = ""
                                    ItensFornecedores.C013.Value = ""
                                    ItensFornecedores.C014.Value = Titulos.ID_NATUREZA_DESPESA & ""
                                    ItensFornecedores.C015.Value = ""
                                    ItensFornecedores.C016.Value = fGetDePara("FILIAL", VB6SpecialMethods.ByVal6(Of String)(Titulos.ID_FILIAL_CODIGO_HUMANUS), "") & ""
                                    ItensFornecedores.C017.Value = ""

                                    '''CONTRA-PARTIDAS
                                    iSeq = 0
                                    ' ContraPartida is emptied again for the new supplier group.
                                    VB6ArrayMethods.Redim6(ContraPartida, 0, iSeq)

                                    While sFornecedor = .ID_FORNECEDOR_CODIGO

                                        'CONTRA-PARTIDAS
                                        iSeq = iSeq + 1
                                        ' Grows the array by one entry per record of the supplier.
                                        VB6ArrayMethods.RedimPreserve6(ContraPartida, 0, iSeq)

                                        With ContraPartida(iSeq)

                                            .C001.Value = "DS"
                                            .C002.Value = If(Titulos.ID_NATUREZA_LANCAMENTO = "1", "40", "50") & ""
                                            .C003.Value = Titulos.ID_CONTA_CONTABIL & ""
                                            ' Amount with two decimals and all commas removed, as
                                            ' in the first pass.
                                            .C004.Value = Replace(VB6Methods.Format6(Titulos.ID_VALOR, "####.00", 0, 0), ",", "") & ""
                                            .C005.Value = Titulos.ID_CENTRO_CUSTO_CODIGO & ""
                                            .C006.Value = ""
                                            .C007.Value = ""
                                            .C008.Value = ""
                                            .C009.Value = ""
                                            .C010.Value = ""

                                        End With

                                        '  Somatórios
                                        dTotal = dTotal + Titulos.ID_VALOR

                                        '  Progresso
                                        iSequencia = iSequencia + 1
                                        CR77Lib.oProgresso.CR_iTituloProcesso = "Processando ..."
                                        CR77Lib.oProgresso.CR_SetProgresso("", iBarFat * iSequencia)

                                        ' At the end of the set the supplier group closes and the
                                        ' outer loop ends.
                                        .LeProximo()
                                        If .Retorno <> 0 Then
                                            Exit While
                                        End If

                                    End While

                                    ''### GRAVAÇÃO DO ARQUIVO
                                    ''CABEÇALHO FORNECEDOR
                                    ItensFornecedores.C005.Value = Replace(VB6Methods.Format6(dTotal, "####.00", 0, 0), ",", "") & "" ''#.00 = 2 decimais
                                    ' DD record number, assigned before its DS lines take the
                                    ' following numbers.
                                    ItensFornecedores.C018.Value = Microsoft.VisualBasic.Right(VB6Methods.String6(5, "0") & CStr(iContTit), 5) & ""

                                    sLinha = ""
                                    sLinha = sLinha & ItensFornecedores.C001.Value
                                    sLinha = sLinha & ItensFornecedores.C002.Value
                                    sLinha = sLinha & ItensFornecedores.C003.Value
                                    sLinha = sLinha & ItensFornecedores.C004.Value
                                    sLinha = sLinha & ItensFornecedores.C005.Value
                                    sLinha = sLinha & ItensFornecedores.C006.Value
                                    sLinha = sLinha & ItensFornecedores.C007.Value
                                    sLinha = sLinha & ItensFornecedores.C008.Value
                                    sLinha = sLinha & ItensFornecedores.C009.Value
                                    sLinha = sLinha & ItensFornecedores.C010.Value
                                    sLinha = sLinha & ItensFornecedores.C011.Value
                                    sLinha = sLinha & ItensFornecedores.C012.Value
                                    sLinha = sLinha & ItensFornecedores.C013.Value
                                    sLinha = sLinha & ItensFornecedores.C014.Value
                                    sLinha = sLinha & ItensFornecedores.C015.Value
                                    sLinha = sLinha & ItensFornecedores.C016.Value
                                    sLinha = sLinha & ItensFornecedores.C017.Value
                                    sLinha = sLinha & ItensFornecedores.C018.Value

                                    VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                    iContTit = iContTit + 1

                                    ''CONTRA-PARTIDAS
                                    For i = 1 To VB6ArrayMethods.UBound6(ContraPartida, 1)

                                        ''CONTRA-PARTIDAS
                                        With ContraPartida(i)
                                            ' Each DS line gets the next record number as it is
                                            ' written.
                                            .C011.Value = Microsoft.VisualBasic.Right(VB6Methods.String6(5, "0") & CStr(iContTit), 5) & ""
                                            sLinha = ""
                                            sLinha = sLinha & .C001.Value
                                            sLinha = sLinha & .C002.Value
                                            sLinha = sLinha & .C003.Value
                                            sLinha = sLinha & .C004.Value
                                            sLinha = sLinha & .C005.Value
                                            sLinha = sLinha & .C006.Value
                                            sLinha = sLinha & .C007.Value
                                            sLinha = sLinha & .C008.Value
                                            sLinha = sLinha & .C009.Value
                                            sLinha = sLinha & .C010.Value
                                            sLinha = sLinha & .C011.Value

                                            VB6FileMethods.FilePrintLine6(iBanco, sLinha)

                                            iContTit = iContTit + 1

                                        End With

                                    Next

                                End If

                            End While

                    End Select

                    ' After both passes, CST0060 stores the counter again in the same parameter
                    ' 3000.
                    Select Case CR77LibLogin.HSIS.CustomID

                        Case "CST0060"

                            ' Val turns the counter text into a number, so "8" is stored as 8.
                            sSql = "UPDATE PARAMETRO_EMPRESA SET parEmpConteudoParam = '" & Val(sCgfEspec) & "'"
                            sSql = sSql & " WHERE parEmpCodEmpresa = '" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "' AND parEmpNroSequencial = 3000"
                            CR77LibLogin.HSIS.BDConexao.Execute(sSql)

                    End Select

                Else

                    ' Reached when the count is 0. The GoTo below skips straight to cleanup,
                    ' bypassing the passes.
                    VB6Methods.MsgBox6("Não há movimento para exportação!", MsgBoxStyle.Information, "Aviso")

                    CR77Lib.oProgresso.CR_Termina()

                    GoTo TrataErroFim

                End If

            End With

        Else
            ' No selection: after the warning, execution falls through to the cleanup below.
            VB6Methods.MsgBox6("Selecione pelo menos um título!", MsgBoxStyle.Information, "Crítica")
        End If

' Shared exit, reached by normal completion, the no-selection and no-records paths, and every
' Resume in the error handler.
TrataErroFim:

        ' Releases the cursor object.
        Titulos = Nothing

        ' iBanco stays 0 when no file was opened, for example for a CustomID without a Case.
        ' Otherwise the last opened file number is closed.
        If iBanco <> 0 Then
            VB6FileMethods.FileClose6(iBanco)
        End If

        ' Ends the progress window on every exit.
        CR77Lib.oProgresso.CR_Termina()

        ' Form-level state declared outside this method is restored on every exit: the header grid
        ' is enabled again and iCtrlExp is cleared.
        CType(GridHeader, System.Windows.Forms.Control).Enabled = True
        iCtrlExp = 0

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault  ' vbDefault

        ' Stops here so the normal flow does not fall into the error handler.
        Exit Sub

TrataErro:
        ' Error 32755 goes straight to cleanup without any message.
        If Err().Number = 32755 Then

            Resume TrataErroFim

        ElseIf Err().Number = 70 Then

            ' Error 70 gets its own message before cleanup. This message is shown whichever output
            ' file type was in use.
            VB6Methods.MsgBox6("O arquivo CSV está aberto!", MsgBoxStyle.Critical, "Crítica")
            Resume TrataErroFim

        End If

        ' Any other error goes to the shared error routine with its number and text. Resume then
        ' clears the error and continues at the cleanup block.
        iAI = CR77Lib.oErr.CR_TrataErros(Err().Number, ErrorToString, 0, "Exportação Movimento Financeiro")
        Resume TrataErroFim

    End Sub

End Class
