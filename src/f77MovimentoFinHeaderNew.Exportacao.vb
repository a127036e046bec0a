Imports VBLibrary

Partial Friend Class f77MovimentoFinHeaderNew
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Builds export files from the titles selected in lstTitulos. First the selection is grouped
    ''' into one $[...] title list per company. Then, for each company, the detail set is counted, a
    ''' folder is chosen and HSIS.CustomID picks the layout. Each layout runs up to three steps in a
    ''' fixed order: an opening step that may open the file and write a header, a pass for supplier
    ''' type "I" and a pass for supplier type "G". CST0060 then stores its file sequence again. The
    ''' open file number, counters and break keys carry over from one step to the next, so the steps
    ''' must stay in this order.
    ''' </summary>
    Private Sub cmdGeraExportacao_Click() Handles cmdGeraExportacao.Click

        ' Any runtime error jumps to Erro, which resumes at Sair. Sair closes the open file number
        ' and resets the screen. Lines already written stay in the file.
        On Error GoTo Erro

        ' Header reader used only by the CST0036 passes. A new instance is created for each new
        ' kind-and-title pair and queried once with MontaSetComp. That query supplies the title
        ' total and the kind name, which the detail records do not provide.
        Dim objMovimento As o77MovFinHeader
        ' Detail reader for one company at a time. Its key fields must be set before each
        ' MontaSetExportacao. The current record's fields are then read directly, LeProximo moves
        ' to the next record, and a non-zero Retorno ends every read loop below.
        Dim objMovimentoSet02 As o77MovFinDetalhe

        'Movimento Financeiro Modelo _Contábil
        Dim TextoContabil As New TD_MovFinanceiro(True)
        ' CST0121 line buffer. Unlike the buffers created with New, its fields are assigned
        ' directly rather than through .Value. All eleven fields are reassigned for each record
        ' before the line is built.
        Dim TextoGVS As TD_MovFinanceiro_GVS
        ' CST0124 buffer. Fields C101 to C186 make up the long line kept in sLinhaCab, and fields
        ' C035 to C038 make up the short line kept in sLinhaDet. Every one of these fields is
        ' assigned again for each record.
        Dim TextoMRC As New TD_MovFinanceiro_MRC(True)
        ' One entry per company group. Each entry holds the company code and its comma-separated
        ' $[...] title list, and that list is passed unchanged to ContaSetExportacao and to every
        ' MontaSetExportacao call for the company.
        Dim vListaTitulos() As TD_TitulosEmpresa
        Dim TextoCST0036 As New TD_MovFinanceiro_CST0036(True)
        Dim TextoCST0060 As TD_MovFinanceiro_CST0060

        ' CST0104 file header: the single FP line written by the opening step, before any line of
        ' either pass.
        Dim TextoHeaderArquivo As New TD_MovFinanceiro_CST0104_HeaderArquivo(True)
        ' CST0104 TT line, rebuilt and written each time a record starts a title different from
        ' the last one written.
        Dim TextoCabecalhoDocumento As New TD_MovFinanceiro_CST0104_CabecalhoDocumento(True)
        ' CST0104 DD line, one per supplier group. C005 and C018 are filled only after the group's
        ' DS lines have been collected, because they need the group total and the current line
        ' number.
        Dim TextoItensFornecedores As New TD_MovFinanceiro_CST0104_ItensFornecedores(True)
        ' Buffered CST0104 DS lines of the current supplier group. They are stored from index 1,
        ' the buffer is cleared for every group, and the lines are written only after their DD
        ' line.
        Dim TextoContraPartida() As TD_MovFinanceiro_CST0104_ContraPartida

        ' Split result of one list item: index 0 is the company code and index 1 is the title.
        Dim vAux() As String

        ' Running Double sum of ID_VALOR for one group. It serves the CST0104 supplier group, the
        ' CST0060 G group of title and cost centre, and the CST0083/CST0214 G group of branch,
        ' kind and title.
        Dim lTotalPagtos As Double
        ' Running sum of ID_VALOR over the records of one CST0124 title. It is cleared each time
        ' that title's pair of lines is written.
        Dim dValorDesdobr As Double
        Dim iMatricula As Integer
        ' First holds the record count from ContaSetExportacao and then the number of records
        ' processed. Multiplied by pTotal, it gives the percentage shown by the progress bar.
        Dim iContaRegistros As Integer
        ' CST0104 line number printed as the last field of every line. It is set to 0 on the FP
        ' header and grows by one per line through both passes of a company.
        Dim iNroLinha As Integer
        ' Reused counter. It is the list index while grouping, then the CST0036 C016 sequence, the
        ' CST0060 item number and the CST0104 DS buffer index.
        Dim iContaTitulo As Integer
        ' Percentage of the progress bar added by each processed record.
        Dim pTotal As Single

        ' File number returned by FreeFile6 for the file being written. The company loop and Sair
        ' close the file only when this number is non-zero.
        Dim iArquivo As Short
        ' Index into vListaTitulos of the company being exported. It starts at 1.
        Dim iEmpresaExp As Short
        ' Reused variable. It first counts the company groups, then receives the progress call's
        ' return value, and later holds zero-fill widths for CST0036 C025 and CST0083/CST0214
        ' C004.
        Dim iEmpresaLite As Short

        ' First marks whether the first selected item has been seen. Later it holds the results of
        ' lookups and of the CST0036 header query.
        Dim bResultado As Boolean

        ' Comma-separated $[title] list of the group currently being built.
        Dim sListaTitulos As String = ""
        ' Area description from CR_f77GetDescrFinanc, used in the CST0036 and CST0083/CST0214 file
        ' names.
        Dim sSigla As String = ""
        ' Kind part of the CST0036 and CST0083/CST0214 file names. It is the mapped payment kind,
        ' except in the CST0083/CST0214 G pass, where it is the supplier code.
        Dim sFornecPagto As String = ""
        ' Due-date text of the first record. It is used only to build the ddmmyyyy part of a file
        ' name.
        Dim sDataVencto As String = ""
        ' Chosen folder with a trailing backslash. Every file name is built by appending to it.
        Dim sDirTemp As String = ""
        Dim sNomeArquivo As String = ""
        Dim sCodEmpresaLite As String = ""
        ' For CST0124, the payment kind of the file now open. For the CST0060 G pass, the kind
        ' whose H line was written last.
        Dim sQuebraEspecie As String = ""
        ' For CST0124, the title of the current record. For the CST0060 G pass, the title of the
        ' group being summed.
        Dim sQuebraTitulo As String = ""
        Dim sQuebraCentroCusto As String = ""
        Dim sDescrTipoPessoa As String = ""
        ' Scratch value whose meaning depends on the branch. It holds the mapped company code for
        ' CST0060, the last payment kind in CST0036, the last title in CST0104 and the last branch
        ' in the CST0083/CST0214 G pass.
        Dim sEmpresa As String = ""
        ' Second scratch key. It holds the last title in CST0036, the mapped payment kind in
        ' CST0060, the last supplier in CST0104 and the last kind in the CST0083/CST0214 G pass.
        Dim sCodigo As String = ""
        ' Last title seen in the CST0083/CST0214 G pass. It is the third part of that pass's group
        ' key.
        Dim sTitulo As String = ""
        Dim sEmpresaColab As String = ""
        Dim sFilial As String = ""
        Dim sTipoPessoa As String = ""
        Dim sMatricula As String = ""
        Dim sCodigoConta As String = ""
        ' Title total in hundredths from the CST0036 header query. It is empty when the query
        ' finds no row.
        Dim sVlTotalTitulo As String = ""
        Dim sTituloPagto As String = ""
        Dim sCodigoBanco As String = ""
        Dim sCodigoAgencia As String = ""
        Dim sDV As String = ""
        Dim sContaBancaria As String = ""
        Dim sDVConta As String = ""
        Dim sDataPagto As String = ""
        Dim sLinha As String = ""
        ' Holds the CST0060 file sequence read from company parameter 3000. In CST0036 it holds
        ' the value filled by CR_fGetCgcCEICompleto for C002.
        Dim sParametro As String = ""
        Dim sComplemento As String = ""
        ' SQL text for the CST0060 sequence update, built twice per company.
        Dim sCmd As String = ""
        ' Mapped cost centre for the CST0060 G lines. It is empty when the CENTRO_CUSTO mapping
        ' has no entry.
        Dim sCentroCusto As String = ""
        ' Mapped supplier document for CST0124 C104.
        Dim sCnpjFornec As String = ""
        ' Long CST0124 line of the latest record. It is held until a title change or the end of
        ' the set writes it.
        Dim sLinhaCab As String = ""
        ' Short CST0124 line, built right after sLinhaCab and always written right after it.
        Dim sLinhaDet As String = ""
        ' Bracketed names of the CST0124 files opened so far in this run, for example
        ' "[name1][name2]". Nothing in the method clears it, so it spans all companies and both
        ' passes.
        Dim sArquivosAbertos As String = ""

        ' Nothing is exported without a selection. The Else branch only shows a message, and Sair
        ' still resets the screen.
        If lstTitulos.SelCount > 0 Then

            ' Cleared so the first selected item sets the current company code.
            bResultado = False

            ' vListaTitulos gets one entry per company from index 1 on. Selections "10 - 5", "10 -
            ' 7" and "20 - 3" give entry 1 = ("10", "$[5],$[7]") and entry 2 = ("20", "$[3]").
            iEmpresaLite = 0
            ' Creates slot 0, which is never filled. Groups are stored from index 1, and the
            ' export loop starts there.
            ReDim vListaTitulos(iEmpresaLite)
            sListaTitulos = ""

            If lstTitulos.SelCount > 0 Then

                ' Visits every list item in list order. Unselected items are skipped without
                ' comparing their company, so they do not split a company group.
                For iContaTitulo = 0 To lstTitulos.ListCount - 1

                    'Verifica se o nro da empresa esta selecionado
                    If lstTitulos.Selected(iContaTitulo) Then
                        ' Each item is read as company-title. vAux(1) is used without a check, so
                        ' every item must contain a "-".
                        vAux = Split6(Trim(lstTitulos.List(iContaTitulo)), "-")

                        ' bResultado only marks the first selected item here. Later it is reused
                        ' for lookup results.
                        If Not bResultado Then
                            sCodEmpresaLite = Trim(vAux(0))
                            bResultado = True
                        End If

                        'Quebra de empresa
                        If sCodEmpresaLite <> Trim(vAux(0)) Then

                            ' A new company code closes the current group. Grouping works on
                            ' consecutive items, so a company whose items are not adjacent becomes
                            ' two groups and is exported twice.
                            iEmpresaLite = iEmpresaLite + 1

                            ' Grows the array by one slot and keeps the groups already stored.
                            ReDim Preserve vListaTitulos(iEmpresaLite)

                            ' Drops the trailing comma before the list is stored.
                            sListaTitulos = Strings.Left(sListaTitulos, Len6(sListaTitulos) - 1)

                            ' Stores the closed group under the company it belonged to. This must
                            ' happen before sCodEmpresaLite moves on to the new company.
                            vListaTitulos(iEmpresaLite).sCodEmpresa = sCodEmpresaLite
                            vListaTitulos(iEmpresaLite).sListaTitulos = sListaTitulos

                            sCodEmpresaLite = Trim(vAux(0))

                            sListaTitulos = ""

                            ' The new group starts with the current item's title, so the item that
                            ' caused the break is kept.
                            sListaTitulos = sListaTitulos & "$[" & Trim(vAux(1)) & "]" & ","

                        Else
                            ' Same company, so the title is appended. Titles 5 and then 7 give
                            ' "$[5],$[7],", and the trailing comma is removed when the group
                            ' closes.
                            sListaTitulos = sListaTitulos & "$[" & Trim(vAux(1)) & "]" & ","
                        End If

                    End If

                Next iContaTitulo

                ' The last group is never closed by a company change inside the loop, so it is
                ' stored here.
                iEmpresaLite = iEmpresaLite + 1

                ' At least one item was selected, so the last group always holds at least one
                ' title and the comma removal below never works on an empty list.
                ReDim Preserve vListaTitulos(iEmpresaLite)

                ' Same trailing-comma removal as for the groups closed inside the loop.
                sListaTitulos = Strings.Left(sListaTitulos, Len6(sListaTitulos) - 1)

                vListaTitulos(iEmpresaLite).sCodEmpresa = sCodEmpresaLite
                vListaTitulos(iEmpresaLite).sListaTitulos = sListaTitulos

            End If

            ' Starts at 1 because index 0 of vListaTitulos is left empty.
            For iEmpresaExp = 1 To UBound6(vListaTitulos)

                ' A new detail reader for each company, so no set position, key or OrdemSet value
                ' carries over from the previous company.
                objMovimentoSet02 = New o77MovFinDetalhe
                With objMovimentoSet02

                    ' The connection and the class must be set before any count or query on this
                    ' object.
                    .BDConexao = HSIS.BDConexao
                    .BDClasse = HSIS.BDClasse

                    ' CbLista text is read as a 10-character date, one separator and an
                    ' 8-character time.
                    .ID_DATA_GERACAO = Strings.Left(CbLista.Text, 10)
                    ' Characters 12 to 19 of the combo text. Character 11 is the separator between
                    ' the date and the time.
                    .ID_HORA_GERACAO = Mid(CbLista.Text, 12, 8)
                    .ID_COMPETENCIA = MskCompet.Text
                    ' These four keys select the rows counted below.
                    .ID_EMP_CODIGO_HUMANUS = vListaTitulos(iEmpresaExp).sCodEmpresa

                    ' The count only scales the progress bar. Zero records ends the whole export
                    ' with a message.
                    iContaRegistros = .ContaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                    ' Everything up to the Else runs only for a company whose count is above zero.
                    ' This also keeps pTotal from being a division by zero.
                    If iContaRegistros > 0 Then

                        ' Percent per record: 40 records give 2.5, so the 40th record reaches 100.
                        pTotal = 100 / iContaRegistros

                        ' From here on the variable counts records processed.
                        iContaRegistros = 0

                        ' Starting value of the CST0036 C016 sequence, so the first line gets
                        ' "2E00000001". CST0060 and CST0104 reset this counter in their own
                        ' branches.
                        iContaTitulo = 1
                        ' gsDiretorio is preset to the temp folder and read again after the modal
                        ' dialog returns. The dialog is shown once for each company that has
                        ' records.
                        gsDiretorio = HSIS.DiretorioTemp

                        ' Show(1) opens the dialog modally, so the code waits here until the
                        ' folder is chosen.
                        My.Forms.f77SelDiretorio.Show(1)

                        ' If the dialog leaves gsDiretorio unchanged, the files go to the
                        ' temporary folder set just above.
                        sDirTemp = gsDiretorio & "\"

                        ' The keys are set again before the next MontaSetExportacao, with the same
                        ' values used for the count.
                        .ID_DATA_GERACAO = Strings.Left(CbLista.Text, 10)
                        .ID_HORA_GERACAO = Mid(CbLista.Text, 12, 8)
                        .ID_COMPETENCIA = MskCompet.Text
                        .ID_EMP_CODIGO_HUMANUS = vListaTitulos(iEmpresaExp).sCodEmpresa

                        ' Opens the set once so the first Select Case can read first-record fields
                        ' for file names.
                        Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                        ' Progress window setup for this company, done before its first
                        ' CR_SetProgresso call.
                        With oProgresso
                            .CR_iAtivaGlobal = False
                            .CR_iPermiteInterromper = False

                            .CR_iTituloJanela = "Exportação Movimento Financeiro"
                            .CR_iTituloProcesso = "Inicializando ..."

                            ' iEmpresaLite is only scratch from here on; the company index lives
                            ' in iEmpresaExp.
                            iEmpresaLite = .CR_SetProgresso("", 0)
                        End With

                        'Mudar o layout
                        Select Case HSIS.CustomID
                            ' CST0036 names its file after the first record of the opened set:
                            ' company, area, mapped kind and due date. Records with another area,
                            ' kind or due date still go to this one file, which stays open through
                            ' both passes.
                            Case "CST0036"

                                ' Area code of the first record, looked up through
                                ' CR_f77GetDescrFinanc with FIN_SIGLAREAGER. The & "" makes the
                                ' result a String.
                                sSigla = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""

                                ' Payment kind of the first record, mapped through the
                                ' FIN_ESPECIE_PAGTO table.
                                sFornecPagto = fGetDePara("FIN_ESPECIE_PAGTO", ByVal6(.ID_ESPECIE_PAGAMENTO), "") & ""

                                sDataVencto = .ID_DATA_VENCIMENTO & ""

                                ' The date text is read as dd/mm/yyyy and reduced to ddmmyyyy.
                                sDataPagto = Mid(sDataVencto, 1, 2) & Mid(sDataVencto, 4, 2) & Mid(sDataVencto, 7, 4)

                                ' FreeFile6 supplies a file number not in use at this moment.
                                iArquivo = FreeFile6()
                                sNomeArquivo = sDirTemp & vListaTitulos(iEmpresaExp).sCodEmpresa & "_" & sSigla & "_" & sFornecPagto & "_" & sDataPagto & ".csv"
                                ' Output mode creates the file, or empties it if a file of that
                                ' name already exists.
                                FileOpen6(iArquivo, sNomeArquivo, OpenMode.Output)

                            Case "CST0060"

                                ' This mapped company code names the file and is the first part of
                                ' sCodigoConta in both passes. sEmpresa must keep this value until
                                ' the G pass has finished for this layout.
                                sEmpresa = fGetDePara("EMPRESA", vListaTitulos(iEmpresaExp).sCodEmpresa, "") & ""

                                ' CST0060 dates its file name by generation date, not by due date.
                                sDataPagto = Format6(objMovimentoSet02.ID_DATA_GERACAO, "ddmmyyyy")

                                'Número do arquivo
                                bResultado = oFAD.CR_fGetParametrosSistema(CRLibFAD80.crEnumFAD_TipoGEF.crGEFEmpresa, vListaTitulos(iEmpresaExp).sCodEmpresa, 0, 3000, sParametro)

                                ' The file sequence is kept in company parameter 3000. Empty, zero
                                ' or non-numeric text starts at "1"; otherwise the stored number
                                ' is increased by one, so "7" becomes "8".
                                If Val(sParametro & "") = 0 Then
                                    ' Only the sequence number is changed here. The parameter row
                                    ' must already exist for the UPDATE below to affect anything.
                                    sParametro = "1"
                                Else
                                    ' Val reads the leading number of the text. The sum is
                                    ' converted back to text on assignment.
                                    sParametro = Val(sParametro) + 1
                                End If

                                ' The new number is stored before the file is created. If the
                                ' export fails afterwards, the number stays consumed.
                                sCmd = "UPDATE PARAMETRO_EMPRESA SET parEmpConteudoParam = '" & oLib.CR_fCheckTexto(sParametro) & "'"
                                ' Single quotes in the company code are doubled so that the SQL
                                ' literal stays closed.
                                sCmd = sCmd & " WHERE parEmpCodEmpresa = '" & Replace(vListaTitulos(iEmpresaExp).sCodEmpresa, "'", "''") & "' AND parEmpNroSequencial = 3000"

                                ' Runs directly on HSIS.BDConexao before the file is opened.
                                HSIS.BDConexao.Execute(sCmd)

                                iArquivo = FreeFile6()
                                ' The name is mappedCompany_ddmmyyyy_sequence.txt, dated by
                                ' generation date. The file stays open through both passes.
                                sNomeArquivo = sDirTemp & sEmpresa & "_" & sDataPagto & "_" & sParametro & ".txt"
                                ' Stays open through both CST0060 passes, which both write to this
                                ' file number.
                                FileOpen6(iArquivo, sNomeArquivo, OpenMode.Output)

                            ' CST0104 opens its file and writes the FP header here, so the header
                            ' comes before every TT, DD and DS line of both passes.
                            Case "CST0104"

                                iArquivo = FreeFile6()
                                ' This file stays open through both passes and is closed after
                                ' them by the iArquivo check at the end of the company loop.
                                ' With several companies, each file's name starts with its own.
                                sNomeArquivo = sDirTemp & If(UBound6(vListaTitulos) > 1, vListaTitulos(iEmpresaExp).sCodEmpresa & "_", "") & Format6(objMovimentoSet02.ID_DATA_GERACAO, "yyyymmdd") & ".txt"
                                ' Output mode empties an existing file of the same name.
                                FileOpen6(iArquivo, sNomeArquivo, OpenMode.Output)

                                'HEADER
                                If .Retorno = 0 Then

                                    ' The header is numbered 0, so the first TT line gets "00001".
                                    iNroLinha = 0

                                    TextoHeaderArquivo.C001.Value = "FP"

                                    ' Company code mapped through the EMPRESA table. The TT lines
                                    ' use the same value in their C002.
                                    TextoHeaderArquivo.C002.Value = fGetDePara("EMPRESA", ByVal6(objMovimentoSet02.ID_EMP_CODIGO_HUMANUS), "") & ""

                                    TextoHeaderArquivo.C003.Value = Format6(objMovimentoSet02.ID_DATA_GERACAO, "yyyymmdd") & ""

                                    TextoHeaderArquivo.C004.Value = ""

                                    ' Five digits, zero-filled: 7 gives "00007". From 100000 on
                                    ' only the last five digits remain, so 123456 gives "23456".
                                    TextoHeaderArquivo.C005.Value = Strings.Right(String6(5, "0") & iNroLinha, 5) & ""

                                    sLinha = ""

                                    ' The fields are joined without any separator, so each field
                                    ' is as wide as its value.
                                    sLinha = sLinha & TextoHeaderArquivo.C001.Value & TextoHeaderArquivo.C002.Value & TextoHeaderArquivo.C003.Value & TextoHeaderArquivo.C004.Value & TextoHeaderArquivo.C005.Value

                                    FilePrintLine6(iArquivo, sLinha)

                                    iNroLinha = iNroLinha + 1

                                End If

                        End Select

                        ' Pass for supplier type "I". The keys are set again before each
                        ' MontaSetExportacao so every pass queries with the same values.
                        .ID_DATA_GERACAO = Strings.Left(CbLista.Text, 10)
                        .ID_HORA_GERACAO = Mid(CbLista.Text, 12, 8)
                        .ID_COMPETENCIA = MskCompet.Text
                        .ID_EMP_CODIGO_HUMANUS = vListaTitulos(iEmpresaExp).sCodEmpresa
                        .ID_TIPO_FORNECEDOR = "I"

                        'Tornar dinâmico
                        Select Case HSIS.CustomID

                            Case "CST0036"

                                ' OrdemSet is set before MontaSetExportacao. The break test below
                                ' relies on the records of one kind and title arriving next to
                                ' each other.
                                .OrdemSet = 1

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                If .Retorno = 0 Then

                                    ' sEmpresa and sCodigo hold the last kind and title handled.
                                    ' They are cleared so the first record always counts as new.
                                    sEmpresa = ""
                                    sCodigo = ""

                                    Do Until .Retorno <> 0

                                        ' sParametro receives the value that becomes C002. It is
                                        ' fetched again for every record, not only once per title.
                                        bResultado = oModObj.CR_fGetCgcCEICompleto(.ID_EMP_CODIGO_HUMANUS, .ID_FILIAL_CODIGO_HUMANUS, sParametro, sComplemento)
                                        ' Width left for the title so that kind plus title fill 9
                                        ' characters. Kind "AB" leaves 7, so title "123" becomes
                                        ' "AB0000123".
                                        iEmpresaLite = 9 - Len6(objMovimentoSet02.ID_ESPECIE_PAGAMENTO)

                                        ' One line per payment kind and title. The set is read in
                                        ' OrdemSet 1, and the remaining records of the same title
                                        ' only advance progress.
                                        If sEmpresa <> .ID_ESPECIE_PAGAMENTO Or sCodigo <> .ID_TITULO Then

                                            ' Cleared so that a header query finding no row leaves
                                            ' no total or name from the previous title.
                                            sVlTotalTitulo = ""
                                            sTituloPagto = ""
                                            bResultado = False

                                            ' A separate header query, filtered by kind and title
                                            ' with the same $[...] placeholders as the title list,
                                            ' supplies the title total and the kind name.
                                            objMovimento = New o77MovFinHeader
                                            With objMovimento

                                                ' The header reader uses the same connection as the
                                                ' detail reader.
                                                .BDConexao = HSIS.BDConexao
                                                .BDClasse = HSIS.BDClasse

                                                ' The header query uses the detail reader's own
                                                ' generation date, time, company and competence.
                                                .ID_DATA_GERACAO = objMovimentoSet02.ID_DATA_GERACAO
                                                .ID_HORA_GERACAO = objMovimentoSet02.ID_HORA_GERACAO
                                                .ID_EMP_CODIGO_HUMANUS = objMovimentoSet02.ID_EMP_CODIGO_HUMANUS
                                                .ID_COMPETENCIA = objMovimentoSet02.ID_COMPETENCIA

                                                .SqlComplementar = " AND ID_ESPECIE_PAGAMENTO =$[" & objMovimentoSet02.ID_ESPECIE_PAGAMENTO & "]" & _
                                                                   " AND ID_TITULO =$[" & objMovimentoSet02.ID_TITULO & "]"

                                                ' MontaSetComp runs the header query. Retorno 0
                                                ' means a row was found and its fields can be read.
                                                Call .MontaSetComp()

                                                If .Retorno = 0 Then

                                                    ' The total is written in hundredths: 1234.56
                                                    ' becomes "123456".
                                                    sVlTotalTitulo = CDbl(.ID_VALOR_TOTAL_TITULO) * 100 & ""

                                                    ' Kind name, written later in C019.
                                                    sTituloPagto = .ID_ESPECIE_PAGAMENTO_DENOM & ""

                                                    ' Without a header row no line is written for this
                                                    ' title. The break keys below still move on, so the
                                                    ' title's other records are skipped as well.
                                                    bResultado = True

                                                End If

                                            End With

                                            ' Outside the inner With block, the dot refers to
                                            ' objMovimentoSet02 again.
                                            sEmpresa = .ID_ESPECIE_PAGAMENTO
                                            ' Recorded whether or not the header query found a
                                            ' row, so the title's remaining records never trigger
                                            ' another query.
                                            sCodigo = .ID_TITULO

                                            If bResultado Then

                                                ' Cleared right before the comparison below. Unless
                                                ' all four record fields are empty, the comparison
                                                ' therefore sees a change, and the bank data is
                                                ' looked up again for each line written.
                                                sEmpresaColab = ""
                                                sFilial = ""
                                                sTipoPessoa = ""
                                                sMatricula = ""

                                                'Deve ter apenas um registro por cada empresa,filial, tipo e matrícula.
                                                If sEmpresaColab <> .ID_EMP_CODIGO_HUMANUS Or sFilial <> .ID_FILIAL_CODIGO_HUMANUS Or sTipoPessoa <> .ID_TIPO_PESSOA_COLABORADOR Or sMatricula <> .ID_MATRICULA_COLABORADOR Then

                                                    sEmpresaColab = .ID_EMP_CODIGO_HUMANUS & ""
                                                    sFilial = .ID_FILIAL_CODIGO_HUMANUS & ""
                                                    sTipoPessoa = .ID_TIPO_PESSOA_COLABORADOR & ""
                                                    sMatricula = .ID_MATRICULA_COLABORADOR & ""

                                                    ' Grouping description derived from the
                                                    ' collaborator's person type. It is passed on to the
                                                    ' registration lookup.
                                                    sDescrTipoPessoa = oModObj.CR_f77GetAgrupMatr(sTipoPessoa)

                                                    ' When P_InsNumMatr is 1, the branch is passed as 0.
                                                    ' Otherwise the record's branch is passed.
                                                    iMatricula = oModObj.CR_fGetMatrOuPessoa(sEmpresaColab, If(P_InsNumMatr = 1, 0, sFilial), sDescrTipoPessoa, 0, sMatricula, 1, 2)

                                                    ' The five strings passed here are the ones written
                                                    ' in C020 to C024 of this line.
                                                    bResultado = oModObj.CR_f77BuscaDadosBancarios(iMatricula, sCodigoBanco, sCodigoAgencia, sDV, sContaBancaria, sDVConta)

                                                End If

                                                ' Both passes write the same fixed values in C001,
                                                ' C003 to C005, C007, C009, C010, C013, C015, C017
                                                ' and C018. The passes differ in C008 and in the
                                                ' bank fields.
                                                TextoCST0036.C001.Value = "I"
                                                ' Whatever CR_fGetCgcCEICompleto placed in
                                                ' sParametro for this record's company and branch.
                                                TextoCST0036.C002.Value = sParametro & ""
                                                TextoCST0036.C003.Value = "FOPAG"
                                                TextoCST0036.C004.Value = "0200201"
                                                TextoCST0036.C005.Value = "MAN"

                                                ' Account, CPF and dates come from the record that
                                                ' starts the kind-and-title group.
                                                TextoCST0036.C006.Value = objMovimentoSet02.ID_CONTA_CONTABIL & ""
                                                TextoCST0036.C007.Value = "D"
                                                TextoCST0036.C008.Value = objMovimentoSet02.ID_CPF_COLABORADOR & ""
                                                TextoCST0036.C009.Value = "FOL"
                                                TextoCST0036.C010.Value = "01"

                                                ' Both the generation date and the due date are
                                                ' written as yyyymmdd.
                                                TextoCST0036.C011.Value = Format6(objMovimentoSet02.ID_DATA_GERACAO, "yyyymmdd") & ""
                                                TextoCST0036.C012.Value = Format6(objMovimentoSet02.ID_DATA_VENCIMENTO, "yyyymmdd") & ""
                                                TextoCST0036.C013.Value = "790"

                                                ' Title total in hundredths from the header query,
                                                ' not a sum of the detail values.
                                                TextoCST0036.C014.Value = sVlTotalTitulo & ""
                                                TextoCST0036.C015.Value = "1000"
                                                ' "2E" plus an 8-digit zero-filled counter: 12 gives
                                                ' "2E00000012". The counter only moves when a line
                                                ' is actually written.
                                                TextoCST0036.C016.Value = "2E" & Strings.Right(String6(8, "0") & iContaTitulo, 8)
                                                TextoCST0036.C017.Value = "13"
                                                TextoCST0036.C018.Value = "FOPAG"

                                                TextoCST0036.C019.Value = sTituloPagto & ""

                                                ' Bank fields filled by the lookup above for this
                                                ' line's collaborator.
                                                TextoCST0036.C020.Value = sCodigoBanco & ""
                                                TextoCST0036.C021.Value = sCodigoAgencia & ""
                                                TextoCST0036.C022.Value = sDV & ""
                                                TextoCST0036.C023.Value = sContaBancaria & ""
                                                TextoCST0036.C024.Value = sDVConta & ""

                                                ' Right keeps only the last iEmpresaLite characters,
                                                ' so a title longer than that width is cut from the
                                                ' left.
                                                TextoCST0036.C025.Value = objMovimentoSet02.ID_ESPECIE_PAGAMENTO & Strings.Right(String6(iEmpresaLite, "0") & objMovimentoSet02.ID_TITULO, iEmpresaLite)

                                                sLinha = ""
                                                ' The full line joins 25 fields with semicolons and
                                                ' puts none after the last one.
                                                sLinha = sLinha & TextoCST0036.C001.Value & ";" & TextoCST0036.C002.Value & ";" & TextoCST0036.C003.Value & ";" & TextoCST0036.C004.Value & ";" & TextoCST0036.C005.Value & ";"
                                                sLinha = sLinha & TextoCST0036.C006.Value & ";" & TextoCST0036.C007.Value & ";" & TextoCST0036.C008.Value & ";" & TextoCST0036.C009.Value & ";" & TextoCST0036.C010.Value & ";"
                                                sLinha = sLinha & TextoCST0036.C011.Value & ";" & TextoCST0036.C012.Value & ";" & TextoCST0036.C013.Value & ";" & TextoCST0036.C014.Value & ";" & TextoCST0036.C015.Value & ";"
                                                sLinha = sLinha & TextoCST0036.C016.Value & ";" & TextoCST0036.C017.Value & ";" & TextoCST0036.C018.Value & ";" & TextoCST0036.C019.Value & ";" & TextoCST0036.C020.Value & ";"
                                                sLinha = sLinha & TextoCST0036.C021.Value & ";" & TextoCST0036.C022.Value & ";" & TextoCST0036.C023.Value & ";" & TextoCST0036.C024.Value & ";" & TextoCST0036.C025.Value

                                                FilePrintLine6(iArquivo, sLinha)

                                                iContaTitulo = iContaTitulo + 1

                                            End If

                                        End If

                                        ' Progress counts records read, not lines written.
                                        iContaRegistros = iContaRegistros + 1

                                        oProgresso.CR_iTituloProcesso = "Processando ..."

                                        ' Percentage done. With pTotal 2.5, the 10th record sets
                                        ' 25.
                                        oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                        ' Moves to the next record. At the end of the set, Retorno
                                        ' becomes non-zero and the loop stops.
                                        Call .LeProximo()

                                    Loop

                                End If

                            Case "CST0060"

                                ' OrdemSet 3 is set before MontaSetExportacao. The item numbering
                                ' below relies on the records of one registration being adjacent.
                                .OrdemSet = 3

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                ' Cleared so the first key change gives item 1.
                                iContaTitulo = 0

                                If .Retorno = 0 Then

                                    Do Until .Retorno <> 0

                                        ' Payment kind mapped through FIN_ESPECIE_PAGTO. It is the
                                        ' middle part of the key.
                                        sCodigo = fGetDePara("FIN_ESPECIE_PAGTO", ByVal6(.ID_ESPECIE_PAGAMENTO), "") & ""

                                        ' The key is company-kind-registration. The item counter
                                        ' goes up by one each time the key changes, so consecutive
                                        ' records of one registration share an item number. The
                                        ' counter is cleared once per company.
                                        If sCodigoConta <> sEmpresa & "-" & sCodigo & "-" & .ID_MATRICULA_COLABORADOR Then
                                            sCodigoConta = sEmpresa & "-" & sCodigo & "-" & .ID_MATRICULA_COLABORADOR
                                            ' Example: registrations 11, 11 and 12 in that order
                                            ' give items 1, 1 and 2.
                                            iContaTitulo = iContaTitulo + 1
                                        End If

                                        ' In this pass the H line is repeated for every record.
                                        ' The G pass writes it only once per kind.
                                        TextoCST0060.C001 = "H"

                                        TextoCST0060.C002 = objMovimentoSet02.ID_ESPECIE_PAGAMENTO & ""
                                        TextoCST0060.C003 = sCodigoConta & ""
                                        ' C004 and C005 both carry the generation date as
                                        ' dd/mm/yyyy, while C008 carries the due date.
                                        TextoCST0060.C004 = Format6(objMovimentoSet02.ID_DATA_GERACAO, "dd/mm/yyyy") & ""
                                        TextoCST0060.C005 = Format6(objMovimentoSet02.ID_DATA_GERACAO, "dd/mm/yyyy") & ""
                                        TextoCST0060.C006 = "BRL"
                                        TextoCST0060.C007 = ""
                                        TextoCST0060.C008 = Format6(objMovimentoSet02.ID_DATA_VENCIMENTO, "dd/mm/yyyy") & ""
                                        TextoCST0060.C009 = objMovimentoSet02.ID_COMPETENCIA & ""

                                        TextoCST0060.C010 = "I"
                                        TextoCST0060.C011 = objMovimentoSet02.ID_ESPECIE_PAGAMENTO & ""
                                        TextoCST0060.C012 = sCodigoConta & ""
                                        TextoCST0060.C013 = iContaTitulo & ""
                                        TextoCST0060.C014 = "N"
                                        ' The "#.00" mask prints no leading zero, so 0.5 becomes
                                        ' ".50".
                                        TextoCST0060.C015 = Format6(objMovimentoSet02.ID_VALOR, "#.00") & ""
                                        ' C015, C016, C024 and C025 all carry this record's own
                                        ' value with the same mask.
                                        TextoCST0060.C016 = Format6(objMovimentoSet02.ID_VALOR, "#.00") & ""
                                        TextoCST0060.C017 = "P"
                                        TextoCST0060.C018 = objMovimentoSet02.ID_ESPECIE_PAGAMENTO & ""
                                        TextoCST0060.C019 = sCodigoConta & ""
                                        TextoCST0060.C020 = iContaTitulo & ""
                                        TextoCST0060.C021 = "1"
                                        TextoCST0060.C022 = objMovimentoSet02.ID_CONTA_CONTABIL & ""
                                        TextoCST0060.C023 = objMovimentoSet02.ID_CENTRO_CUSTO_CODIGO & ""
                                        TextoCST0060.C024 = Format6(objMovimentoSet02.ID_VALOR, "#.00") & ""
                                        TextoCST0060.C025 = Format6(objMovimentoSet02.ID_VALOR, "#.00") & ""
                                        TextoCST0060.C026 = ""

                                        sLinha = ""
                                        ' Nine fields, each followed by a semicolon, so the H line
                                        ' ends with one.
                                        sLinha = sLinha & TextoCST0060.C001 & ";" & TextoCST0060.C002 & ";" & TextoCST0060.C003 & ";" & TextoCST0060.C004 & ";" & TextoCST0060.C005 & ";"
                                        sLinha = sLinha & TextoCST0060.C006 & ";" & TextoCST0060.C007 & ";" & TextoCST0060.C008 & ";" & TextoCST0060.C009 & ";"

                                        FilePrintLine6(iArquivo, sLinha)

                                        sLinha = ""
                                        ' Seven fields, each followed by a semicolon.
                                        sLinha = sLinha & TextoCST0060.C010 & ";" & TextoCST0060.C011 & ";" & TextoCST0060.C012 & ";" & TextoCST0060.C013 & ";" & TextoCST0060.C014 & ";" & TextoCST0060.C015 & ";" & TextoCST0060.C016 & ";"

                                        FilePrintLine6(iArquivo, sLinha)

                                        sLinha = ""
                                        ' Ten fields, each followed by a semicolon. C026 is empty,
                                        ' so the P line ends with two semicolons.
                                        sLinha = sLinha & TextoCST0060.C017 & ";" & TextoCST0060.C018 & ";" & TextoCST0060.C019 & ";" & TextoCST0060.C020 & ";" & TextoCST0060.C021 & ";" & TextoCST0060.C022 & ";" & TextoCST0060.C023 & ";"
                                        sLinha = sLinha & TextoCST0060.C024 & ";" & TextoCST0060.C025 & ";" & TextoCST0060.C026 & ";"

                                        FilePrintLine6(iArquivo, sLinha)

                                        ' Progress moves once per record, after its three lines
                                        ' are written.
                                        iContaRegistros = iContaRegistros + 1

                                        oProgresso.CR_iTituloProcesso = "Processando ..."

                                        oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                        Call .LeProximo()

                                    Loop

                                End If

                            Case "CST0083", "CST0214"

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                If .Retorno = 0 Then

                                    ' The area, kind and due date for the file name come from the
                                    ' first record only.
                                    sSigla = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""

                                    sFornecPagto = fGetDePara("FIN_ESPECIE_PAGTO", ByVal6(.ID_ESPECIE_PAGAMENTO), "") & ""

                                    sDataVencto = .ID_DATA_VENCIMENTO & ""

                                    sDataPagto = Mid(sDataVencto, 1, 2) & Mid(sDataVencto, 4, 2) & Mid(sDataVencto, 7, 4)

                                    iArquivo = FreeFile6()
                                    ' The name is company_area_kind_ddmmyyyy.csv, all taken from
                                    ' the first record of the set. This file is closed at the end
                                    ' of the branch.
                                    sNomeArquivo = sDirTemp & vListaTitulos(iEmpresaExp).sCodEmpresa & "_" & sSigla & "_" & sFornecPagto & "_" & sDataPagto & ".csv"
                                    ' Output mode empties an existing file of the same name.
                                    FileOpen6(iArquivo, sNomeArquivo, OpenMode.Output)

                                    Do Until .Retorno <> 0

                                        ' Number of zeros placed between the first four title
                                        ' characters and the registration, so that C004 reaches 9
                                        ' characters. Registration "123" gets 2 zeros. A
                                        ' registration longer than 5 characters gets no zeros, and
                                        ' C004 is then longer than 9.
                                        iEmpresaLite = 9 - (4 + Len6(.ID_MATRICULA_COLABORADOR))
                                        If iEmpresaLite < 0 Then
                                            iEmpresaLite = 0
                                        End If

                                        ' sLinha briefly holds the mapped payment kind. C008 falls
                                        ' back to the supplier code when the mapping is empty.
                                        sLinha = fGetDePara("FIN_ESPECIE_PAGTO", ByVal6(.ID_ESPECIE_PAGAMENTO), "")

                                        ' The company and branch codes for the accounting side
                                        ' come straight from the record.
                                        TextoContabil.C001.Value = .ID_EMP_COD_FIN_CONTABIL & ""
                                        TextoContabil.C002.Value = .ID_FILIAL_COD_FIN_CONTABIL & ""
                                        ' Same area lookup as for the file name, but repeated for
                                        ' every record.
                                        TextoContabil.C003.Value = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""
                                        ' Example: title "ABCD99" with registration "123" gives
                                        ' "ABCD", then "00", then "123", which is "ABCD00123".
                                        TextoContabil.C004.Value = Strings.Left(.ID_TITULO, 4) & String6(iEmpresaLite, "0") & .ID_MATRICULA_COLABORADOR
                                        TextoContabil.C005.Value = "001"
                                        ' Payment area of the record, looked up with
                                        ' FIN_SIGLPAGTIT.
                                        TextoContabil.C006.Value = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO) & ""
                                        TextoContabil.C007.Value = .ID_NATUREZA_DESPESA & ""
                                        TextoContabil.C008.Value = If(sLinha <> "", sLinha, .ID_FORNECEDOR_CODIGO) & ""
                                        ' Series, issue date and due date are written as the
                                        ' record gives them, with no formatting.
                                        TextoContabil.C009.Value = .ID_SERIE & ""
                                        TextoContabil.C010.Value = .ID_DATA_EMISSAO & ""
                                        TextoContabil.C011.Value = .ID_DATA_VENCIMENTO & ""
                                        ' Right-aligned in 15 characters with spaces. A longer
                                        ' text keeps only its rightmost 15 characters.
                                        TextoContabil.C012.Value = Strings.Right(Space(15) & Format6(.ID_VALOR, "##,##0.00"), 15) & ""
                                        ' C013 to C015 are always empty, so each line ends in
                                        ' three semicolons after the value.
                                        TextoContabil.C013.Value = ""
                                        TextoContabil.C014.Value = ""
                                        TextoContabil.C015.Value = ""

                                        sLinha = ""
                                        ' The full line joins 15 fields with semicolons and puts
                                        ' none after the last one.
                                        sLinha = sLinha & TextoContabil.C001.Value & ";" & TextoContabil.C002.Value & ";" & TextoContabil.C003.Value & ";" & TextoContabil.C004.Value & ";" & TextoContabil.C005.Value & ";"
                                        sLinha = sLinha & TextoContabil.C006.Value & ";" & TextoContabil.C007.Value & ";" & TextoContabil.C008.Value & ";" & TextoContabil.C009.Value & ";" & TextoContabil.C010.Value & ";"
                                        sLinha = sLinha & TextoContabil.C011.Value & ";" & TextoContabil.C012.Value & ";" & TextoContabil.C013.Value & ";" & TextoContabil.C014.Value & ";" & TextoContabil.C015.Value

                                        FilePrintLine6(iArquivo, sLinha)

                                        iContaRegistros = iContaRegistros + 1

                                        oProgresso.CR_iTituloProcesso = "Processando ..."

                                        oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                        Call .LeProximo()

                                    Loop

                                    ' Closed inside the branch once the set is exhausted.
                                    FileClose6(iArquivo)

                                End If

                            Case "CST0104"

                                ' OrdemSet 2. The grouping below relies on the records of one
                                ' supplier being adjacent.
                                .OrdemSet = 2

                                ' No Retorno check is needed before the loop, because Do Until
                                ' ends at once on an empty set.
                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                ' Cleared so the first record always writes a TT line and opens a
                                ' DD group.
                                sEmpresa = ""
                                sCodigo = ""

                                'CABECALHO DOCUMENTO
                                Do Until .Retorno <> 0

                                    ' In this branch sEmpresa holds the title. A TT line is
                                    ' written whenever a group starts on a title different from
                                    ' the last one written.
                                    If sEmpresa <> .ID_TITULO Then

                                        sEmpresa = .ID_TITULO

                                        TextoCabecalhoDocumento.C001.Value = "TT"

                                        ' Company mapped through EMPRESA, the same value as in the
                                        ' FP header's C002.
                                        TextoCabecalhoDocumento.C002.Value = fGetDePara("EMPRESA", ByVal6(objMovimentoSet02.ID_EMP_CODIGO_HUMANUS), "") & ""

                                        TextoCabecalhoDocumento.C003.Value = "KA"

                                        ' Competence is read as MM/YYYY: the year is the last four
                                        ' characters and the month the first two. The
                                        ' CR_fUltimoDiaMes result is appended without padding.
                                        TextoCabecalhoDocumento.C004.Value = Strings.Right(objMovimentoSet02.ID_COMPETENCIA, 4) & Strings.Left(objMovimentoSet02.ID_COMPETENCIA, 2) & CStr(oLib.CR_fUltimoDiaMes(Strings.Left(objMovimentoSet02.ID_COMPETENCIA, 2), Strings.Right(objMovimentoSet02.ID_COMPETENCIA, 4)))
                                        TextoCabecalhoDocumento.C005.Value = Strings.Right(objMovimentoSet02.ID_COMPETENCIA, 4) & Strings.Left(objMovimentoSet02.ID_COMPETENCIA, 2) & CStr(oLib.CR_fUltimoDiaMes(Strings.Left(objMovimentoSet02.ID_COMPETENCIA, 2), Strings.Right(objMovimentoSet02.ID_COMPETENCIA, 4)))
                                        TextoCabecalhoDocumento.C006.Value = "BRL"
                                        ' C007 and C008 are both "FOPAG" followed by the
                                        ' competence text as stored.
                                        TextoCabecalhoDocumento.C007.Value = "FOPAG" & objMovimentoSet02.ID_COMPETENCIA
                                        TextoCabecalhoDocumento.C008.Value = "FOPAG" & objMovimentoSet02.ID_COMPETENCIA
                                        TextoCabecalhoDocumento.C009.Value = ""
                                        ' Same five-digit numbering as the header.
                                        TextoCabecalhoDocumento.C010.Value = Strings.Right(String6(5, "0") & iNroLinha, 5) & ""

                                        sLinha = ""

                                        ' Ten fields joined without separators.
                                        sLinha = sLinha & TextoCabecalhoDocumento.C001.Value & TextoCabecalhoDocumento.C002.Value & TextoCabecalhoDocumento.C003.Value & TextoCabecalhoDocumento.C004.Value & TextoCabecalhoDocumento.C005.Value & TextoCabecalhoDocumento.C006.Value & TextoCabecalhoDocumento.C007.Value & TextoCabecalhoDocumento.C008.Value & TextoCabecalhoDocumento.C009.Value & TextoCabecalhoDocumento.C010.Value

                                        FilePrintLine6(iArquivo, sLinha)

                                        ' The next number goes to the DD line, or to a later TT
                                        ' line.
                                        iNroLinha = iNroLinha + 1

                                    End If

                                    ' One DD group per supplier. The DS lines are collected in
                                    ' TextoContraPartida first because the DD line must carry their total
                                    ' in C005 and must come before them in the file with a lower
                                    ' line number.
                                    If sCodigo <> .ID_FORNECEDOR_CODIGO Then

                                        sCodigo = .ID_FORNECEDOR_CODIGO

                                        ' Cleared so each supplier's total starts from zero.
                                        lTotalPagtos = 0

                                        TextoItensFornecedores.C001.Value = "DD"
                                        ' Series, supplier and due date (as yyyymmdd) come from
                                        ' the group's first record.
                                        TextoItensFornecedores.C002.Value = objMovimentoSet02.ID_SERIE & ""
                                        TextoItensFornecedores.C003.Value = objMovimentoSet02.ID_FORNECEDOR_CODIGO & ""
                                        TextoItensFornecedores.C004.Value = ""
                                        TextoItensFornecedores.C005.Value = ""
                                        TextoItensFornecedores.C006.Value = Format6(objMovimentoSet02.ID_DATA_VENCIMENTO, "yyyymmdd") & ""
                                        TextoItensFornecedores.C007.Value = "A"
                                        TextoItensFornecedores.C008.Value = ""
                                        TextoItensFornecedores.C009.Value = ""
                                        TextoItensFornecedores.C010.Value = ""
                                        TextoItensFornecedores.C011.Value = ""
                                        TextoItensFornecedores.C012.Value = ""
                                        TextoItensFornecedores.C013.Value = ""
                                        ' Expense nature of the group's first record.
                                        TextoItensFornecedores.C014.Value = objMovimentoSet02.ID_NATUREZA_DESPESA & ""
                                        TextoItensFornecedores.C015.Value = ""
                                        ' Branch mapped through the FILIAL table.
                                        TextoItensFornecedores.C016.Value = fGetDePara("FILIAL", ByVal6(objMovimentoSet02.ID_FILIAL_CODIGO_HUMANUS), "") & ""
                                        TextoItensFornecedores.C017.Value = ""

                                        ' Restarts the DS index for the new group.
                                        iContaTitulo = 0

                                        ' Index 0 stays unused. Items are stored from 1, matching
                                        ' the 1-based For that writes them.
                                        Redim6(TextoContraPartida, 0, iContaTitulo)

                                        ' The group lasts while the supplier code stays the same.
                                        ' A title change inside the same supplier does not end the
                                        ' group.
                                        Do While sCodigo = .ID_FORNECEDOR_CODIGO

                                            iContaTitulo = iContaTitulo + 1

                                            ' Grows the buffer by one slot and keeps the DS lines
                                            ' already stored.
                                            RedimPreserve6(TextoContraPartida, 0, iContaTitulo)

                                            With TextoContraPartida(iContaTitulo)

                                                .C001.Value = "DS"

                                                ' Entry kind "1" is written as "40", any other value
                                                ' as "50".
                                                .C002.Value = If(objMovimentoSet02.ID_NATUREZA_LANCAMENTO = "1", "40", "50") & ""
                                                ' Account and cost centre are taken from this
                                                ' record, not from the group's first one.
                                                .C003.Value = objMovimentoSet02.ID_CONTA_CONTABIL & ""

                                                ' The value is formatted with two decimals and any
                                                ' comma in the formatted text is removed, so 1234.5
                                                ' becomes "1234.50".
                                                .C004.Value = Replace(Format6(objMovimentoSet02.ID_VALOR, "####.00"), ",", "") & ""

                                                .C005.Value = objMovimentoSet02.ID_CENTRO_CUSTO_CODIGO & ""
                                                .C006.Value = ""
                                                .C007.Value = ""
                                                .C008.Value = ""
                                                .C009.Value = ""
                                                .C010.Value = ""

                                            End With

                                            ' The DD total is the sum of the same values written
                                            ' on the group's DS lines.
                                            lTotalPagtos = lTotalPagtos + objMovimentoSet02.ID_VALOR

                                            ' Each record counts toward progress when it is
                                            ' buffered, even though its line is written later.
                                            iContaRegistros = iContaRegistros + 1

                                            oProgresso.CR_iTituloProcesso = "Processando ..."

                                            oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                            ' Reading happens here, inside the group loop. The
                                            ' outer loop never calls LeProximo itself.
                                            Call .LeProximo()

                                            ' Leaves on end of set. The outer Do Until then ends
                                            ' as well.
                                            If .Retorno <> 0 Then
                                                Exit Do
                                            End If

                                        Loop

                                        ' Example: DS values 100.5 and 200 give a total of 300.5,
                                        ' written as "300.50".
                                        TextoItensFornecedores.C005.Value = Replace(Format6(lTotalPagtos, "####.00"), ",", "") & ""

                                        ' The DD line takes the current number, so it comes before
                                        ' its DS lines in the numbering as well as in the file.
                                        TextoItensFornecedores.C018.Value = Strings.Right(String6(5, "0") & iNroLinha, 5) & ""

                                        sLinha = ""

                                        ' The full DD line joins 18 fields without separators.
                                        sLinha = sLinha & TextoItensFornecedores.C001.Value & TextoItensFornecedores.C002.Value & TextoItensFornecedores.C003.Value & TextoItensFornecedores.C004.Value & TextoItensFornecedores.C005.Value & TextoItensFornecedores.C006.Value & TextoItensFornecedores.C007.Value & TextoItensFornecedores.C008.Value & TextoItensFornecedores.C009.Value & TextoItensFornecedores.C010.Value
                                        sLinha = sLinha & TextoItensFornecedores.C011.Value & TextoItensFornecedores.C012.Value & TextoItensFornecedores.C013.Value & TextoItensFornecedores.C014.Value & TextoItensFornecedores.C015.Value & TextoItensFornecedores.C016.Value & TextoItensFornecedores.C017.Value & TextoItensFornecedores.C018.Value

                                        FilePrintLine6(iArquivo, sLinha)

                                        iNroLinha = iNroLinha + 1

                                        ' Writes the buffered DS lines in the order they were
                                        ' read.
                                        For iContaTitulo = 1 To UBound6(TextoContraPartida)
                                            With TextoContraPartida(iContaTitulo)
                                                ' Each DS line takes the next number after its DD
                                                ' line. Numbering runs through the header, TT, DD
                                                ' and DS lines of the whole file.
                                                .C011.Value = Strings.Right(String6(5, "0") & iNroLinha, 5) & ""

                                                sLinha = ""

                                                ' Eleven fields joined without separators, the last
                                                ' one (C011) being the line number.
                                                sLinha = sLinha & .C001.Value & .C002.Value & .C003.Value & .C004.Value & .C005.Value & .C006.Value & .C007.Value & .C008.Value & .C009.Value & .C010.Value
                                                sLinha = sLinha & .C011.Value

                                                FilePrintLine6(iArquivo, sLinha)

                                                iNroLinha = iNroLinha + 1
                                            End With
                                        Next iContaTitulo

                                    End If
                                Loop

                            Case "CST0121"

                                .OrdemSet = 1

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                If .Retorno = 0 Then

                                    ' The ddmmyyyy part of the file name comes from the first
                                    ' record's due date.
                                    sDataVencto = .ID_DATA_VENCIMENTO & ""

                                    sDataPagto = Mid(sDataVencto, 1, 2) & Mid(sDataVencto, 4, 2) & Mid(sDataVencto, 7, 4)

                                    iArquivo = FreeFile6()
                                    ' Each pass writes its own file, marked _I_ or _G_, and each
                                    ' file starts with a column heading line.
                                    sNomeArquivo = sDirTemp & vListaTitulos(iEmpresaExp).sCodEmpresa & "_I_" & sDataPagto & ".csv"
                                    FileOpen6(iArquivo, sNomeArquivo, OpenMode.Output)

                                    ' Eleven column titles, one for each field C001 to C011
                                    ' written below.
                                    FilePrintLine6(iArquivo, "DATA;TIPO DE CONTA;CONTA;TEXTO;VALOR DÉBITO;VALOR CRÉDITO;TIPO DE CONTRA PARTIDA;CONTA;CENTRO DE CUSTO;MOEDA;EMPRESA")

                                    Do Until .Retorno <> 0

                                        ' Due date and account are written as the record gives
                                        ' them.
                                        TextoGVS.C001 = .ID_DATA_VENCIMENTO & ""
                                        TextoGVS.C002 = "001::Fornecedor"
                                        TextoGVS.C003 = .ID_CONTA_CONTABIL & ""
                                        ' Kind name and competence joined by a hyphen.
                                        TextoGVS.C004 = .ID_ESPECIE_PAGAMENTO_DENOM & "-" & .ID_COMPETENCIA

                                        ' Entry kind "1" goes to the debit column and any other
                                        ' value to the credit column; the unused column stays
                                        ' empty.
                                        If .ID_NATUREZA_LANCAMENTO = "1" Then
                                            ' The ##,##0.00 mask groups thousands and keeps two
                                            ' decimals. The separator characters follow the
                                            ' regional settings.
                                            TextoGVS.C005 = Format6(.ID_VALOR, "##,##0.00")
                                            TextoGVS.C006 = ""
                                        Else
                                            TextoGVS.C005 = ""
                                            TextoGVS.C006 = Format6(.ID_VALOR, "##,##0.00")
                                        End If

                                        ' C007 and C008 are always empty.
                                        TextoGVS.C007 = ""
                                        TextoGVS.C008 = ""
                                        TextoGVS.C009 = .ID_CENTRO_CUSTO_CODIGO & ""
                                        TextoGVS.C010 = "BRL"
                                        TextoGVS.C011 = "GVS"

                                        sLinha = ""
                                        ' The full line joins eleven fields with semicolons and
                                        ' puts none after the last one.
                                        sLinha = sLinha & TextoGVS.C001 & ";" & TextoGVS.C002 & ";" & TextoGVS.C003 & ";" & TextoGVS.C004 & ";" & TextoGVS.C005 & ";"
                                        sLinha = sLinha & TextoGVS.C006 & ";" & TextoGVS.C007 & ";" & TextoGVS.C008 & ";" & TextoGVS.C009 & ";" & TextoGVS.C010 & ";"
                                        sLinha = sLinha & TextoGVS.C011

                                        FilePrintLine6(iArquivo, sLinha)

                                        iContaRegistros = iContaRegistros + 1

                                        oProgresso.CR_iTituloProcesso = "Processando ..."

                                        oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                        Call .LeProximo()

                                    Loop

                                    ' Closed inside the branch after the last record.
                                    FileClose6(iArquivo)

                                End If

                            Case "CST0124"

                                ' OrdemSet 0. The title and kind breaks below rely on the records
                                ' of one title, and of one kind, being adjacent.
                                .OrdemSet = 0

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                ' Cleared so the first record opens a file and starts its title
                                ' sum from zero.
                                sQuebraEspecie = ""
                                sQuebraTitulo = ""
                                dValorDesdobr = 0

                                If .Retorno = 0 Then

                                    Do Until .Retorno <> 0
                                        ' Taken from the current record before LeProximo moves on,
                                        ' so the check after LeProximo can tell whether the next
                                        ' record starts another title.
                                        sQuebraTitulo = .ID_TITULO
                                        ' A payment kind change is handled on the next iteration.
                                        ' By then the previous title's pending pair has already
                                        ' gone to the previous kind's file. The old file is closed
                                        ' before the new one opens.
                                        If sQuebraEspecie <> .ID_ESPECIE_PAGAMENTO Then

                                            ' One file per payment kind, named by generation date
                                            ' and kind. Its first opening starts it empty; a kind met
                                            ' again, later in the set, in the G pass or for another
                                            ' company, is added to its file.
                                            If sQuebraEspecie = "" Then
                                                ' No file of this pass is open yet, so there is
                                                ' nothing to close first.
                                                iArquivo = FreeFile6()
                                                sNomeArquivo = sDirTemp & Format6(objMovimentoSet02.ID_DATA_GERACAO, "yyyymmdd") & "_" & .ID_ESPECIE_PAGAMENTO & ".txt"
                                                ' Append when the name is already in
                                                ' sArquivosAbertos, Output otherwise.
                                                FileOpen6(iArquivo, sNomeArquivo, If(InStr(sArquivosAbertos, "[" & sNomeArquivo & "]") > 0, OpenMode.Append, OpenMode.Output))
                                            Else
                                                ' Closes the previous kind's file before switching
                                                ' to the new kind.
                                                FileClose6(iArquivo)
                                                iArquivo = FreeFile6()
                                                sNomeArquivo = sDirTemp & Format6(objMovimentoSet02.ID_DATA_GERACAO, "yyyymmdd") & "_" & .ID_ESPECIE_PAGAMENTO & ".txt"
                                                FileOpen6(iArquivo, sNomeArquivo, If(InStr(sArquivosAbertos, "[" & sNomeArquivo & "]") > 0, OpenMode.Append, OpenMode.Output))
                                            End If

                                            sQuebraEspecie = .ID_ESPECIE_PAGAMENTO
                                            ' The name is added again even when it is already
                                            ' listed. The InStr test only needs it to appear once.
                                            sArquivosAbertos = sArquivosAbertos & "[" & sNomeArquivo & "]"

                                        End If

                                        TextoMRC.C101.Value = "L"

                                        TextoMRC.C102.Value = "341"

                                        ' Branch code zero-filled to 4 characters.
                                        TextoMRC.C103.Value = Strings.Right(String6(4, "0") & Format6(.ID_FILIAL_CODIGO_HUMANUS), 4) & ""

                                        ' The supplier CNPJ comes from the mapping. When it is
                                        ' empty, CR_fGetCgcCpfCompleto for the company branch is
                                        ' used instead. Both get the same punctuation mask.
                                        sCnpjFornec = fGetDeParaFornecPagto(ByVal6(.ID_FORNECEDOR_CODIGO))

                                        If sCnpjFornec = "" Then
                                            ' The mask has 14 @ placeholders with a literal dot,
                                            ' slash and hyphen, so "11222333444455" becomes
                                            ' "11.222.333/4444-55".
                                            TextoMRC.C104.Value = Format6(oModObj.CR_fGetCgcCpfCompleto(.ID_EMP_CODIGO_HUMANUS, .ID_FILIAL_CODIGO_HUMANUS), "@@\.@@@\.@@@\/@@@@\-@@") & ""
                                        Else
                                            TextoMRC.C104.Value = Format6(sCnpjFornec, "@@\.@@@\.@@@\/@@@@\-@@") & ""
                                        End If

                                        ' Supplier code zero-filled to 4 characters: "7" gives
                                        ' "0007", and a longer code keeps its last four
                                        ' characters.
                                        TextoMRC.C105.Value = Strings.Right("0000" & .ID_FORNECEDOR_CODIGO, 4)
                                        ' The title is zero-filled to 10 and then space-padded to
                                        ' 40: "123" becomes "0000000123" followed by 30 spaces.
                                        TextoMRC.C106.Value = Strings.Left(Strings.Right("0000000000" & Format6(.ID_TITULO), 10) & Space(40), 40)
                                        TextoMRC.C107.Value = ""
                                        ' Title status as stored.
                                        TextoMRC.C108.Value = .ID_STATUS_TITULO & ""
                                        TextoMRC.C109.Value = ""
                                        TextoMRC.C110.Value = ""

                                        ' Form of payment looked up from the company and the kind
                                        ' of the file now open.
                                        TextoMRC.C111.Value = fGetCodFormaPagto(.ID_EMP_CODIGO_HUMANUS, sQuebraEspecie) & ""
                                        ' Eight @ placeholders with literal dots, so an
                                        ' 8-character account "12345678" becomes "1.2.3.45.678".
                                        TextoMRC.C112.Value = Format6(.ID_CONTA_CONTABIL, "@\.@\.@\.@@\.@@@") & ""
                                        TextoMRC.C113.Value = "0000"

                                        TextoMRC.C114.Value = ""
                                        TextoMRC.C115.Value = "01.1.00001.004"

                                        ' The date becomes ddmmyy with any slash removed,
                                        ' zero-filled to 6.
                                        TextoMRC.C116.Value = Strings.Right(String6(6, "0") & Replace(Format6(.ID_DATA_VENCIMENTO, "ddmmyy"), "/", ""), 6) & ""

                                        ' Issue date in the same 6-character ddmmyy form.
                                        TextoMRC.C117.Value = Strings.Right(String6(6, "0") & Replace(Format6(.ID_DATA_EMISSAO, "ddmmyy"), "/", ""), 6) & ""
                                        TextoMRC.C118.Value = ""
                                        ' C119 repeats the due date of C116.
                                        TextoMRC.C119.Value = Strings.Right(String6(6, "0") & Replace(Format6(.ID_DATA_VENCIMENTO, "ddmmyy"), "/", ""), 6) & ""
                                        TextoMRC.C120.Value = ""
                                        TextoMRC.C121.Value = "2"
                                        TextoMRC.C122.Value = "R$"
                                        TextoMRC.C123.Value = ""
                                        ' Series mapped through fGetDeParaSeriePagto.
                                        TextoMRC.C124.Value = fGetDeParaSeriePagto(ByVal6(.ID_SERIE)) & ""

                                        ' This is a running sum over the records of one title.
                                        ' C125 and C038 hold the full title total only on the
                                        ' title's last record, and that record's lines are the
                                        ' ones that reach the file.
                                        dValorDesdobr = dValorDesdobr + .ID_VALOR
                                        ' Four decimals, comma turned into a dot, zero-filled on
                                        ' the left to 18 characters: 1500.5 gives
                                        ' "0000000001500.5000". A longer text keeps only its
                                        ' rightmost 18 characters.
                                        TextoMRC.C125.Value = Strings.Right(String6(18, "0") & Replace(Format6(dValorDesdobr, "#.0000"), ",", "."), 18) & ""
                                        TextoMRC.C126.Value = ""
                                        ' The fixed zero amounts use the same 18-character form as
                                        ' C125: 13 digits, a dot and 4 decimals.
                                        TextoMRC.C127.Value = "0000000000000.0000"
                                        TextoMRC.C128.Value = "0000000000000.0000"
                                        TextoMRC.C129.Value = "0000000000000.0000"
                                        TextoMRC.C130.Value = "0000000000000.0000"
                                        TextoMRC.C131.Value = "0000000000000.0000"
                                        TextoMRC.C132.Value = "0000000000000.0000"
                                        TextoMRC.C133.Value = "0000000000000.0000"
                                        TextoMRC.C134.Value = "0000000000000.0000"
                                        TextoMRC.C135.Value = "0000000000000.0000"
                                        TextoMRC.C136.Value = "0000000000000.0000"
                                        TextoMRC.C137.Value = ""
                                        TextoMRC.C138.Value = "0"
                                        TextoMRC.C139.Value = "0"
                                        TextoMRC.C140.Value = ""
                                        ' C141 repeats the issue date of C117.
                                        TextoMRC.C141.Value = Strings.Right(String6(6, "0") & Replace(Format6(.ID_DATA_EMISSAO, "ddmmyy"), "/", ""), 6) & ""
                                        TextoMRC.C142.Value = ""
                                        TextoMRC.C143.Value = "0"
                                        TextoMRC.C144.Value = ""
                                        TextoMRC.C145.Value = "0"
                                        TextoMRC.C146.Value = ""
                                        TextoMRC.C147.Value = "0"
                                        TextoMRC.C148.Value = ""
                                        TextoMRC.C149.Value = Strings.Right(String6(4, "0") & .ID_EMP_CODIGO_HUMANUS, 4) & ""
                                        TextoMRC.C150.Value = "0001"
                                        TextoMRC.C151.Value = ""
                                        TextoMRC.C152.Value = "0000000000000.0000"
                                        TextoMRC.C153.Value = ""
                                        TextoMRC.C154.Value = "0000000000000.0000"
                                        TextoMRC.C155.Value = ""
                                        TextoMRC.C156.Value = "000000"
                                        TextoMRC.C157.Value = "000000"
                                        TextoMRC.C158.Value = "000000"
                                        TextoMRC.C159.Value = "Carla.Nunes"
                                        TextoMRC.C160.Value = ""
                                        TextoMRC.C161.Value = "0000000000000.0000"
                                        TextoMRC.C162.Value = "1"
                                        TextoMRC.C163.Value = "0"
                                        TextoMRC.C164.Value = ""
                                        TextoMRC.C165.Value = "0000000000000.0000"
                                        TextoMRC.C166.Value = "0000000000000.0000"
                                        TextoMRC.C167.Value = "0000000000000.0000"
                                        TextoMRC.C168.Value = "0"
                                        TextoMRC.C169.Value = ""
                                        TextoMRC.C170.Value = "000000000000"
                                        TextoMRC.C171.Value = ""
                                        TextoMRC.C172.Value = "T"
                                        TextoMRC.C173.Value = ""
                                        TextoMRC.C174.Value = "00000000000000"
                                        TextoMRC.C175.Value = ""
                                        TextoMRC.C176.Value = "0"
                                        TextoMRC.C177.Value = "0000000000000.0000"
                                        TextoMRC.C178.Value = "0000000000000.0000"
                                        TextoMRC.C179.Value = "0000000000000.0000"
                                        TextoMRC.C180.Value = ""
                                        TextoMRC.C181.Value = "0000"
                                        TextoMRC.C182.Value = "10"
                                        ' Accounting history text as stored.
                                        TextoMRC.C183.Value = .ID_HISTORICO_CONTABIL & ""
                                        TextoMRC.C184.Value = "0000"
                                        TextoMRC.C185.Value = "00000000000000.0000"
                                        TextoMRC.C186.Value = ""

                                        sLinha = ""
                                        ' The full long line joins 86 fields without separators,
                                        ' so the line width comes from the values themselves.
                                        sLinha = sLinha & TextoMRC.C101.Value & TextoMRC.C102.Value & TextoMRC.C103.Value & TextoMRC.C104.Value & TextoMRC.C105.Value & TextoMRC.C106.Value & TextoMRC.C107.Value & TextoMRC.C108.Value & TextoMRC.C109.Value & TextoMRC.C110.Value
                                        sLinha = sLinha & TextoMRC.C111.Value & TextoMRC.C112.Value & TextoMRC.C113.Value & TextoMRC.C114.Value & TextoMRC.C115.Value & TextoMRC.C116.Value & TextoMRC.C117.Value & TextoMRC.C118.Value & TextoMRC.C119.Value & TextoMRC.C120.Value
                                        sLinha = sLinha & TextoMRC.C121.Value & TextoMRC.C122.Value & TextoMRC.C123.Value & TextoMRC.C124.Value & TextoMRC.C125.Value & TextoMRC.C126.Value & TextoMRC.C127.Value & TextoMRC.C128.Value & TextoMRC.C129.Value & TextoMRC.C130.Value
                                        sLinha = sLinha & TextoMRC.C131.Value & TextoMRC.C132.Value & TextoMRC.C133.Value & TextoMRC.C134.Value & TextoMRC.C135.Value & TextoMRC.C136.Value & TextoMRC.C137.Value & TextoMRC.C138.Value & TextoMRC.C139.Value & TextoMRC.C140.Value
                                        sLinha = sLinha & TextoMRC.C141.Value & TextoMRC.C142.Value & TextoMRC.C143.Value & TextoMRC.C144.Value & TextoMRC.C145.Value & TextoMRC.C146.Value & TextoMRC.C147.Value & TextoMRC.C148.Value & TextoMRC.C149.Value & TextoMRC.C150.Value
                                        sLinha = sLinha & TextoMRC.C151.Value & TextoMRC.C152.Value & TextoMRC.C153.Value & TextoMRC.C154.Value & TextoMRC.C155.Value & TextoMRC.C156.Value & TextoMRC.C157.Value & TextoMRC.C158.Value & TextoMRC.C159.Value & TextoMRC.C160.Value
                                        sLinha = sLinha & TextoMRC.C161.Value & TextoMRC.C162.Value & TextoMRC.C163.Value & TextoMRC.C164.Value & TextoMRC.C165.Value & TextoMRC.C166.Value & TextoMRC.C167.Value & TextoMRC.C168.Value & TextoMRC.C169.Value & TextoMRC.C170.Value
                                        sLinha = sLinha & TextoMRC.C171.Value & TextoMRC.C172.Value & TextoMRC.C173.Value & TextoMRC.C174.Value & TextoMRC.C175.Value & TextoMRC.C176.Value & TextoMRC.C177.Value & TextoMRC.C178.Value & TextoMRC.C179.Value & TextoMRC.C180.Value
                                        sLinha = sLinha & TextoMRC.C181.Value & TextoMRC.C182.Value & TextoMRC.C183.Value & TextoMRC.C184.Value & TextoMRC.C185.Value & TextoMRC.C186.Value

                                        ' Held rather than written, because only the pair built
                                        ' from a title's last record reaches the file.
                                        sLinhaCab = sLinha

                                        TextoMRC.C035.Value = "U"
                                        ' Same 4-character branch code as in C103.
                                        TextoMRC.C036.Value = Strings.Right(String6(4, "0") & Format6(.ID_FILIAL_CODIGO_HUMANUS), 4)
                                        TextoMRC.C037.Value = "01.1.00001.004"
                                        ' The same running sum with two decimals, also 18 wide:
                                        ' 1500.5 gives "000000000001500.50".
                                        TextoMRC.C038.Value = Strings.Right(String6(18, "0") & Replace(Format6(dValorDesdobr, "#.00"), ",", "."), 18)

                                        sLinha = ""
                                        ' Four fields joined without separators.
                                        sLinha = sLinha & TextoMRC.C035.Value & TextoMRC.C036.Value & TextoMRC.C037.Value & TextoMRC.C038.Value

                                        sLinhaDet = sLinha

                                        iContaRegistros = iContaRegistros + 1
                                        oProgresso.CR_iTituloProcesso = "Processando ..."
                                        oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                        ' After this call the fields describe the next record, or
                                        ' the end of the set.
                                        Call .LeProximo()

                                        ' Only the line pair built from a title's last record is
                                        ' written. The test runs after LeProximo, so it compares
                                        ' the title just handled with the next record's title. By
                                        ' then dValorDesdobr holds the sum of all that title's
                                        ' records. Clearing it here starts the next title's sum at
                                        ' zero.
                                        If sQuebraTitulo <> .ID_TITULO Then
                                            ' The long line comes first and the short line second,
                                            ' and both carry the full title total.
                                            FilePrintLine6(iArquivo, sLinhaCab)
                                            FilePrintLine6(iArquivo, sLinhaDet)
                                            sQuebraTitulo = .ID_TITULO
                                            ' Starts the next title's sum at zero.
                                            dValorDesdobr = 0
                                        End If

                                    Loop

                                    ' Writes the pair still held when the set ends. sLinhaCab is
                                    ' blank only if no CST0124 line has been built since the
                                    ' method started.
                                    If Trim(sLinhaCab) <> "" Then
                                        FilePrintLine6(iArquivo, sLinhaCab)
                                        FilePrintLine6(iArquivo, sLinhaDet)
                                        ' The sum is cleared after the final pair as well.
                                        dValorDesdobr = 0
                                    End If

                                    ' Closes the file of the last kind in this pass.
                                    FileClose6(iArquivo)

                                End If
                        End Select

                        .ID_DATA_GERACAO = Strings.Left(CbLista.Text, 10)
                        .ID_HORA_GERACAO = Mid(CbLista.Text, 12, 8)
                        .ID_COMPETENCIA = MskCompet.Text
                        .ID_EMP_CODIGO_HUMANUS = vListaTitulos(iEmpresaExp).sCodEmpresa
                        ' The second pass selects supplier type G with the same company keys.
                        .ID_TIPO_FORNECEDOR = "G"

                        Select Case HSIS.CustomID

                            Case "CST0036"

                                .OrdemSet = 1

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                If .Retorno = 0 Then

                                    ' Cleared so the first G record always counts as a new kind
                                    ' and title.
                                    sEmpresa = ""
                                    sCodigo = ""

                                    Do Until .Retorno <> 0

                                        bResultado = oModObj.CR_fGetCgcCEICompleto(.ID_EMP_CODIGO_HUMANUS, .ID_FILIAL_CODIGO_HUMANUS, sParametro, sComplemento)
                                        iEmpresaLite = 9 - Len6(objMovimentoSet02.ID_ESPECIE_PAGAMENTO)

                                        If sEmpresa <> .ID_ESPECIE_PAGAMENTO Or sCodigo <> .ID_TITULO Then

                                            sVlTotalTitulo = ""
                                            sTituloPagto = ""
                                            bResultado = False

                                            objMovimento = New o77MovFinHeader
                                            With objMovimento

                                                .BDConexao = HSIS.BDConexao
                                                .BDClasse = HSIS.BDClasse

                                                .ID_DATA_GERACAO = objMovimentoSet02.ID_DATA_GERACAO
                                                .ID_HORA_GERACAO = objMovimentoSet02.ID_HORA_GERACAO
                                                .ID_EMP_CODIGO_HUMANUS = objMovimentoSet02.ID_EMP_CODIGO_HUMANUS
                                                .ID_COMPETENCIA = objMovimentoSet02.ID_COMPETENCIA

                                                .SqlComplementar = " AND ID_ESPECIE_PAGAMENTO =$[" & objMovimentoSet02.ID_ESPECIE_PAGAMENTO & "]" & _
                                                                   " AND ID_TITULO =$[" & objMovimentoSet02.ID_TITULO & "]"

                                                Call .MontaSetComp()

                                                If .Retorno = 0 Then

                                                    sVlTotalTitulo = CDbl(.ID_VALOR_TOTAL_TITULO) * 100 & ""

                                                    sTituloPagto = .ID_ESPECIE_PAGAMENTO_DENOM & ""

                                                    bResultado = True

                                                End If

                                            End With

                                            ' Written with the full object name here. It is the
                                            ' same object as the outer With target.
                                            sEmpresa = objMovimentoSet02.ID_ESPECIE_PAGAMENTO
                                            sCodigo = objMovimentoSet02.ID_TITULO

                                            If bResultado Then

                                                TextoCST0036.C001.Value = "I"
                                                TextoCST0036.C002.Value = sParametro & ""
                                                TextoCST0036.C003.Value = "FOPAG"
                                                TextoCST0036.C004.Value = "0200201"
                                                TextoCST0036.C005.Value = "MAN"

                                                TextoCST0036.C006.Value = objMovimentoSet02.ID_CONTA_CONTABIL & ""
                                                TextoCST0036.C007.Value = "D"
                                                ' In the G pass C008 carries the expense nature name
                                                ' instead of a CPF.
                                                TextoCST0036.C008.Value = objMovimentoSet02.ID_NATUREZA_DESPESA_DENOM & ""
                                                TextoCST0036.C009.Value = "FOL"
                                                TextoCST0036.C010.Value = "01"

                                                TextoCST0036.C011.Value = Format6(objMovimentoSet02.ID_DATA_GERACAO, "yyyymmdd") & ""
                                                TextoCST0036.C012.Value = Format6(objMovimentoSet02.ID_DATA_VENCIMENTO, "yyyymmdd") & ""
                                                TextoCST0036.C013.Value = "790"

                                                TextoCST0036.C014.Value = sVlTotalTitulo & ""
                                                TextoCST0036.C015.Value = "1000"
                                                TextoCST0036.C016.Value = "2E" & Strings.Right(String6(8, "0") & iContaTitulo, 8)
                                                TextoCST0036.C017.Value = "13"
                                                TextoCST0036.C018.Value = "FOPAG"

                                                TextoCST0036.C019.Value = sTituloPagto & ""

                                                ' Bank fields C020 to C024 are empty in this pass,
                                                ' so the line has five consecutive empty fields.
                                                TextoCST0036.C020.Value = ""
                                                TextoCST0036.C021.Value = ""
                                                TextoCST0036.C022.Value = ""
                                                TextoCST0036.C023.Value = ""
                                                TextoCST0036.C024.Value = ""

                                                TextoCST0036.C025.Value = objMovimentoSet02.ID_ESPECIE_PAGAMENTO & Strings.Right(String6(iEmpresaLite, "0") & objMovimentoSet02.ID_TITULO, iEmpresaLite)

                                                sLinha = ""
                                                sLinha = sLinha & TextoCST0036.C001.Value & ";" & TextoCST0036.C002.Value & ";" & TextoCST0036.C003.Value & ";" & TextoCST0036.C004.Value & ";" & TextoCST0036.C005.Value & ";"
                                                sLinha = sLinha & TextoCST0036.C006.Value & ";" & TextoCST0036.C007.Value & ";" & TextoCST0036.C008.Value & ";" & TextoCST0036.C009.Value & ";" & TextoCST0036.C010.Value & ";"
                                                sLinha = sLinha & TextoCST0036.C011.Value & ";" & TextoCST0036.C012.Value & ";" & TextoCST0036.C013.Value & ";" & TextoCST0036.C014.Value & ";" & TextoCST0036.C015.Value & ";"
                                                sLinha = sLinha & TextoCST0036.C016.Value & ";" & TextoCST0036.C017.Value & ";" & TextoCST0036.C018.Value & ";" & TextoCST0036.C019.Value & ";" & TextoCST0036.C020.Value & ";"
                                                sLinha = sLinha & TextoCST0036.C021.Value & ";" & TextoCST0036.C022.Value & ";" & TextoCST0036.C023.Value & ";" & TextoCST0036.C024.Value & ";" & TextoCST0036.C025.Value

                                                FilePrintLine6(iArquivo, sLinha)

                                                iContaTitulo = iContaTitulo + 1

                                            End If

                                        End If

                                        iContaRegistros = iContaRegistros + 1

                                        oProgresso.CR_iTituloProcesso = "Processando ..."

                                        oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                        Call .LeProximo()

                                    Loop

                                End If

                            Case "CST0060"

                                ' OrdemSet 4. The kind, title and cost-centre breaks rely on the
                                ' records of one group being adjacent.
                                .OrdemSet = 4

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                ' Cleared so the first record writes an H line and opens a group.
                                sQuebraEspecie = ""
                                sQuebraTitulo = ""
                                sQuebraCentroCusto = ""

                                If .Retorno = 0 Then

                                    Do Until .Retorno <> 0

                                        If sQuebraEspecie <> .ID_ESPECIE_PAGAMENTO Then

                                            ' Mapped kind, the middle part of the key.
                                            sCodigo = fGetDePara("FIN_ESPECIE_PAGTO", ByVal6(.ID_ESPECIE_PAGAMENTO), "") & ""

                                            ' The G pass key is company-kind-MMYY of the
                                            ' competence. "01/" is added in front so the MM/YYYY
                                            ' competence reads as a date before Format6 keeps the
                                            ' month and two-digit year.
                                            sCodigoConta = sEmpresa & "-" & sCodigo & "-" & Format6("01/" & objMovimentoSet02.ID_COMPETENCIA, "mmyy")

                                            ' Item numbers restart for each payment kind.
                                            iContaTitulo = 0

                                            ' The H line takes its dates and competence from the
                                            ' first record of the kind.
                                            TextoCST0060.C001 = "H"
                                            TextoCST0060.C002 = objMovimentoSet02.ID_ESPECIE_PAGAMENTO & ""
                                            TextoCST0060.C003 = sCodigoConta & ""
                                            TextoCST0060.C004 = Format6(objMovimentoSet02.ID_DATA_GERACAO, "dd/mm/yyyy") & ""
                                            TextoCST0060.C005 = Format6(objMovimentoSet02.ID_DATA_GERACAO, "dd/mm/yyyy") & ""
                                            TextoCST0060.C006 = "BRL"
                                            TextoCST0060.C007 = ""
                                            TextoCST0060.C008 = Format6(objMovimentoSet02.ID_DATA_VENCIMENTO, "dd/mm/yyyy") & ""
                                            TextoCST0060.C009 = objMovimentoSet02.ID_COMPETENCIA & ""

                                            sLinha = ""
                                            sLinha = sLinha & TextoCST0060.C001 & ";" & TextoCST0060.C002 & ";" & TextoCST0060.C003 & ";" & TextoCST0060.C004 & ";" & TextoCST0060.C005 & ";"
                                            sLinha = sLinha & TextoCST0060.C006 & ";" & TextoCST0060.C007 & ";" & TextoCST0060.C008 & ";" & TextoCST0060.C009 & ";"

                                            FilePrintLine6(iArquivo, sLinha)

                                            sQuebraEspecie = .ID_ESPECIE_PAGAMENTO

                                        End If

                                        ' One I/P pair per title and cost centre inside a kind,
                                        ' with the values of the group summed.
                                        If sQuebraTitulo <> .ID_TITULO Or sQuebraCentroCusto <> .ID_CENTRO_CUSTO_CODIGO Then

                                            sQuebraTitulo = .ID_TITULO
                                            sQuebraCentroCusto = .ID_CENTRO_CUSTO_CODIGO

                                            ' Each group starts its sum at zero.
                                            lTotalPagtos = 0

                                            ' Item numbers go 1, 2, 3 within a kind, one per
                                            ' group.
                                            iContaTitulo = iContaTitulo + 1

                                            ' The fields are refilled on every record. The lines
                                            ' written after the loop therefore carry the group's
                                            ' last record together with the full running total.
                                            Do While sQuebraTitulo = .ID_TITULO And sQuebraCentroCusto = .ID_CENTRO_CUSTO_CODIGO

                                                ' Example: values 100 and 50.25 in one group end at
                                                ' 150.25, written as "150.25" in C015, C016, C024
                                                ' and C025.
                                                lTotalPagtos = lTotalPagtos + objMovimentoSet02.ID_VALOR

                                                TextoCST0060.C010 = "I"
                                                TextoCST0060.C011 = objMovimentoSet02.ID_ESPECIE_PAGAMENTO & ""
                                                TextoCST0060.C012 = sCodigoConta & ""
                                                TextoCST0060.C013 = iContaTitulo & ""
                                                TextoCST0060.C014 = "N"
                                                TextoCST0060.C015 = Format6(lTotalPagtos, "#.00") & ""
                                                TextoCST0060.C016 = Format6(lTotalPagtos, "#.00") & ""
                                                TextoCST0060.C017 = "P"
                                                TextoCST0060.C018 = objMovimentoSet02.ID_ESPECIE_PAGAMENTO & ""
                                                TextoCST0060.C019 = sCodigoConta & ""
                                                TextoCST0060.C020 = iContaTitulo & ""
                                                TextoCST0060.C021 = "1"
                                                TextoCST0060.C022 = objMovimentoSet02.ID_CONTA_CONTABIL & ""

                                                ' The cost centre is mapped. The raw code is used
                                                ' when the mapping comes back empty.
                                                sCentroCusto = fGetDePara("CENTRO_CUSTO", ByVal6(objMovimentoSet02.ID_CENTRO_CUSTO_CODIGO), "")

                                                TextoCST0060.C023 = If(sCentroCusto <> "", sCentroCusto, objMovimentoSet02.ID_CENTRO_CUSTO_CODIGO) & ""
                                                TextoCST0060.C024 = Format6(lTotalPagtos, "#.00") & ""
                                                TextoCST0060.C025 = Format6(lTotalPagtos, "#.00") & ""
                                                TextoCST0060.C026 = ""

                                                iContaRegistros = iContaRegistros + 1

                                                oProgresso.CR_iTituloProcesso = "Processando ..."

                                                oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                                Call .LeProximo()

                                                ' Only Retorno = 1 ends the group here. The outer
                                                ' loop stops on any non-zero value.
                                                If .Retorno = 1 Then
                                                    Exit Do
                                                End If

                                            Loop

                                            sLinha = ""
                                            sLinha = sLinha & TextoCST0060.C010 & ";" & TextoCST0060.C011 & ";" & TextoCST0060.C012 & ";" & TextoCST0060.C013 & ";" & TextoCST0060.C014 & ";" & TextoCST0060.C015 & ";" & TextoCST0060.C016 & ";"

                                            FilePrintLine6(iArquivo, sLinha)

                                            sLinha = ""
                                            sLinha = sLinha & TextoCST0060.C017 & ";" & TextoCST0060.C018 & ";" & TextoCST0060.C019 & ";" & TextoCST0060.C020 & ";" & TextoCST0060.C021 & ";" & TextoCST0060.C022 & ";" & TextoCST0060.C023 & ";"
                                            sLinha = sLinha & TextoCST0060.C024 & ";" & TextoCST0060.C025 & ";" & TextoCST0060.C026 & ";"

                                            FilePrintLine6(iArquivo, sLinha)

                                        End If

                                    Loop

                                End If

                            ' CST0083 and CST0214 G pass. It writes one line per group of branch,
                            ' kind and title, carrying the group's summed value.
                            Case "CST0083", "CST0214"

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                If .Retorno = 0 Then

                                    sSigla = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""

                                    ' In this pass the file name carries the first record's
                                    ' supplier code, not a mapped kind.
                                    sFornecPagto = .ID_FORNECEDOR_CODIGO & ""

                                    sDataVencto = .ID_DATA_VENCIMENTO & ""

                                    sDataPagto = Mid(sDataVencto, 1, 2) & Mid(sDataVencto, 4, 2) & Mid(sDataVencto, 7, 4)

                                    iArquivo = FreeFile6()
                                    sNomeArquivo = sDirTemp & vListaTitulos(iEmpresaExp).sCodEmpresa & "_" & sSigla & "_" & sFornecPagto & "_" & sDataPagto & ".csv"
                                    ' Output mode empties an existing file of the same name.
                                    FileOpen6(iArquivo, sNomeArquivo, OpenMode.Output)

                                    ' Cleared so the first record always opens a group.
                                    sEmpresa = ""
                                    sCodigo = ""
                                    sTitulo = ""

                                    Do Until .Retorno <> 0

                                        ' One line per branch, kind and title. The group's values
                                        ' are summed into C012 before the line is written.
                                        If sEmpresa <> .ID_FILIAL_CODIGO_HUMANUS Or sCodigo <> .ID_ESPECIE_PAGAMENTO Or sTitulo <> .ID_TITULO Then

                                            sEmpresa = .ID_FILIAL_CODIGO_HUMANUS
                                            sCodigo = .ID_ESPECIE_PAGAMENTO
                                            sTitulo = .ID_TITULO

                                            TextoContabil.C001.Value = .ID_EMP_COD_FIN_CONTABIL & ""
                                            TextoContabil.C002.Value = .ID_FILIAL_COD_FIN_CONTABIL & ""
                                            TextoContabil.C003.Value = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ""
                                            TextoContabil.C004.Value = .ID_TITULO & ""
                                            TextoContabil.C005.Value = "001"
                                            TextoContabil.C006.Value = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO) & ""
                                            TextoContabil.C007.Value = .ID_NATUREZA_DESPESA & ""
                                            ' Supplier code used directly, with no mapping.
                                            TextoContabil.C008.Value = .ID_FORNECEDOR_CODIGO & ""
                                            TextoContabil.C009.Value = .ID_SERIE & ""
                                            TextoContabil.C010.Value = .ID_DATA_EMISSAO & ""
                                            TextoContabil.C011.Value = .ID_DATA_VENCIMENTO & ""
                                            TextoContabil.C012.Value = Strings.Right(Space(15) & Format6(.ID_VALOR, "##,##0.00"), 15) & ""
                                            TextoContabil.C013.Value = ""
                                            TextoContabil.C014.Value = ""
                                            TextoContabil.C015.Value = ""

                                            ' Retorno is checked here because LeProximo inside
                                            ' this loop can reach the end of the set.
                                            Do While sEmpresa = .ID_FILIAL_CODIGO_HUMANUS And sCodigo = .ID_ESPECIE_PAGAMENTO And sTitulo = .ID_TITULO And .Retorno = 0

                                                ' Example: 80 and 20.5 in one group give 100.5,
                                                ' written as "100.50" right-aligned in 15
                                                ' characters.
                                                lTotalPagtos = lTotalPagtos + .ID_VALOR

                                                iContaRegistros = iContaRegistros + 1

                                                oProgresso.CR_iTituloProcesso = "Processando ..."

                                                oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                                ' The group loop reads on its own, so the outer
                                                ' loop's next turn starts on the first record of the
                                                ' next group.
                                                Call .LeProximo()

                                            Loop

                                            ' Replaces the first record's value, set above, with
                                            ' the group total.
                                            TextoContabil.C012.Value = Strings.Right(Space(15) & Format6(lTotalPagtos, "##,##0.00"), 15) & ""

                                            sLinha = ""
                                            sLinha = sLinha & TextoContabil.C001.Value & ";" & TextoContabil.C002.Value & ";" & TextoContabil.C003.Value & ";" & TextoContabil.C004.Value & ";" & TextoContabil.C005.Value & ";"
                                            sLinha = sLinha & TextoContabil.C006.Value & ";" & TextoContabil.C007.Value & ";" & TextoContabil.C008.Value & ";" & TextoContabil.C009.Value & ";" & TextoContabil.C010.Value & ";"
                                            sLinha = sLinha & TextoContabil.C011.Value & ";" & TextoContabil.C012.Value & ";" & TextoContabil.C013.Value & ";" & TextoContabil.C014.Value & ";" & TextoContabil.C015.Value

                                            FilePrintLine6(iArquivo, sLinha)

                                            ' Cleared after writing so the next group starts from
                                            ' zero.
                                            lTotalPagtos = 0

                                        End If

                                    Loop

                                    ' Closed inside the branch.
                                    FileClose6(iArquivo)

                                End If

                            Case "CST0104"

                                .OrdemSet = 2

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                sEmpresa = ""
                                sCodigo = ""

                                'CABECALHO DOCUMENTO
                                Do Until .Retorno <> 0

                                    If sEmpresa <> .ID_TITULO Then

                                        sEmpresa = .ID_TITULO

                                        TextoCabecalhoDocumento.C001.Value = "TT"

                                        TextoCabecalhoDocumento.C002.Value = fGetDePara("EMPRESA", ByVal6(objMovimentoSet02.ID_EMP_CODIGO_HUMANUS), "") & ""

                                        TextoCabecalhoDocumento.C003.Value = "KA"

                                        TextoCabecalhoDocumento.C004.Value = Strings.Right(objMovimentoSet02.ID_COMPETENCIA, 4) & Strings.Left(objMovimentoSet02.ID_COMPETENCIA, 2) & CStr(oLib.CR_fUltimoDiaMes(Strings.Left(objMovimentoSet02.ID_COMPETENCIA, 2), Strings.Right(objMovimentoSet02.ID_COMPETENCIA, 4)))
                                        TextoCabecalhoDocumento.C005.Value = Strings.Right(objMovimentoSet02.ID_COMPETENCIA, 4) & Strings.Left(objMovimentoSet02.ID_COMPETENCIA, 2) & CStr(oLib.CR_fUltimoDiaMes(Strings.Left(objMovimentoSet02.ID_COMPETENCIA, 2), Strings.Right(objMovimentoSet02.ID_COMPETENCIA, 4)))
                                        TextoCabecalhoDocumento.C006.Value = "BRL"
                                        TextoCabecalhoDocumento.C007.Value = "FOPAG" & objMovimentoSet02.ID_COMPETENCIA
                                        TextoCabecalhoDocumento.C008.Value = "FOPAG" & objMovimentoSet02.ID_COMPETENCIA
                                        TextoCabecalhoDocumento.C009.Value = ""
                                        TextoCabecalhoDocumento.C010.Value = Strings.Right(String6(5, "0") & iNroLinha, 5) & ""

                                        sLinha = ""

                                        sLinha = sLinha & TextoCabecalhoDocumento.C001.Value & TextoCabecalhoDocumento.C002.Value & TextoCabecalhoDocumento.C003.Value & TextoCabecalhoDocumento.C004.Value & TextoCabecalhoDocumento.C005.Value & TextoCabecalhoDocumento.C006.Value & TextoCabecalhoDocumento.C007.Value & TextoCabecalhoDocumento.C008.Value & TextoCabecalhoDocumento.C009.Value & TextoCabecalhoDocumento.C010.Value

                                        FilePrintLine6(iArquivo, sLinha)

                                        iNroLinha = iNroLinha + 1

                                    End If

                                    If sCodigo <> .ID_FORNECEDOR_CODIGO Then

                                        sCodigo = .ID_FORNECEDOR_CODIGO

                                        lTotalPagtos = 0

                                        TextoItensFornecedores.C001.Value = "DD"
                                        TextoItensFornecedores.C002.Value = objMovimentoSet02.ID_SERIE & ""
                                        TextoItensFornecedores.C003.Value = objMovimentoSet02.ID_FORNECEDOR_CODIGO & ""
                                        TextoItensFornecedores.C004.Value = ""
                                        TextoItensFornecedores.C005.Value = ""
                                        TextoItensFornecedores.C006.Value = Format6(objMovimentoSet02.ID_DATA_VENCIMENTO, "yyyymmdd") & ""
                                        TextoItensFornecedores.C007.Value = "A"
                                        TextoItensFornecedores.C008.Value = ""
                                        TextoItensFornecedores.C009.Value = ""
                                        TextoItensFornecedores.C010.Value = ""
                                        TextoItensFornecedores.C011.Value = ""
                                        TextoItensFornecedores.C012.Value = ""
                                        TextoItensFornecedores.C013.Value = ""
                                        TextoItensFornecedores.C014.Value = objMovimentoSet02.ID_NATUREZA_DESPESA & ""
                                        TextoItensFornecedores.C015.Value = ""
                                        TextoItensFornecedores.C016.Value = fGetDePara("FILIAL", ByVal6(objMovimentoSet02.ID_FILIAL_CODIGO_HUMANUS), "") & ""
                                        TextoItensFornecedores.C017.Value = ""

                                        iContaTitulo = 0

                                        ' Empties the DS buffer for this group.
                                        Redim6(TextoContraPartida, 0, iContaTitulo)

                                        Do While sCodigo = .ID_FORNECEDOR_CODIGO

                                            iContaTitulo = iContaTitulo + 1

                                            RedimPreserve6(TextoContraPartida, 0, iContaTitulo)

                                            With TextoContraPartida(iContaTitulo)

                                                .C001.Value = "DS"

                                                .C002.Value = If(objMovimentoSet02.ID_NATUREZA_LANCAMENTO = "1", "40", "50") & ""
                                                .C003.Value = objMovimentoSet02.ID_CONTA_CONTABIL & ""

                                                .C004.Value = Replace(Format6(objMovimentoSet02.ID_VALOR, "####.00"), ",", "") & ""

                                                .C005.Value = objMovimentoSet02.ID_CENTRO_CUSTO_CODIGO & ""
                                                .C006.Value = ""
                                                .C007.Value = ""
                                                .C008.Value = ""
                                                .C009.Value = ""
                                                .C010.Value = ""

                                            End With

                                            lTotalPagtos = lTotalPagtos + objMovimentoSet02.ID_VALOR

                                            iContaRegistros = iContaRegistros + 1

                                            oProgresso.CR_iTituloProcesso = "Processando ..."

                                            oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                            Call .LeProximo()

                                            ' The end of the set leaves the group loop, and the
                                            ' outer loop then ends as well.
                                            If .Retorno <> 0 Then
                                                Exit Do
                                            End If

                                        Loop

                                        ' Total of this group's DS values, in the same format as
                                        ' their C004.
                                        TextoItensFornecedores.C005.Value = Replace(Format6(lTotalPagtos, "####.00"), ",", "") & ""

                                        TextoItensFornecedores.C018.Value = Strings.Right(String6(5, "0") & iNroLinha, 5) & ""

                                        sLinha = ""

                                        sLinha = sLinha & TextoItensFornecedores.C001.Value & TextoItensFornecedores.C002.Value & TextoItensFornecedores.C003.Value & TextoItensFornecedores.C004.Value & TextoItensFornecedores.C005.Value & TextoItensFornecedores.C006.Value & TextoItensFornecedores.C007.Value & TextoItensFornecedores.C008.Value & TextoItensFornecedores.C009.Value & TextoItensFornecedores.C010.Value
                                        sLinha = sLinha & TextoItensFornecedores.C011.Value & TextoItensFornecedores.C012.Value & TextoItensFornecedores.C013.Value & TextoItensFornecedores.C014.Value & TextoItensFornecedores.C015.Value & TextoItensFornecedores.C016.Value & TextoItensFornecedores.C017.Value & TextoItensFornecedores.C018.Value

                                        FilePrintLine6(iArquivo, sLinha)

                                        iNroLinha = iNroLinha + 1

                                        ' Writes the buffered DS lines, each numbered right after
                                        ' the previous line.
                                        For iContaTitulo = 1 To UBound6(TextoContraPartida)
                                            With TextoContraPartida(iContaTitulo)
                                                .C011.Value = Strings.Right(String6(5, "0") & iNroLinha, 5) & ""

                                                sLinha = ""

                                                sLinha = sLinha & .C001.Value & .C002.Value & .C003.Value & .C004.Value & .C005.Value & .C006.Value & .C007.Value & .C008.Value & .C009.Value & .C010.Value
                                                sLinha = sLinha & .C011.Value

                                                FilePrintLine6(iArquivo, sLinha)

                                                iNroLinha = iNroLinha + 1
                                            End With
                                        Next iContaTitulo

                                    End If
                                Loop

                            Case "CST0121"

                                .OrdemSet = 1

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                If .Retorno = 0 Then

                                    sDataVencto = .ID_DATA_VENCIMENTO & ""

                                    sDataPagto = Mid(sDataVencto, 1, 2) & Mid(sDataVencto, 4, 2) & Mid(sDataVencto, 7, 4)

                                    iArquivo = FreeFile6()
                                    sNomeArquivo = sDirTemp & vListaTitulos(iEmpresaExp).sCodEmpresa & "_G_" & sDataPagto & ".csv"
                                    FileOpen6(iArquivo, sNomeArquivo, OpenMode.Output)

                                    FilePrintLine6(iArquivo, "DATA;TIPO DE CONTA;CONTA;TEXTO;VALOR DÉBITO;VALOR CRÉDITO;TIPO DE CONTRA PARTIDA;CONTA;CENTRO DE CUSTO;MOEDA;EMPRESA")

                                    Do Until .Retorno <> 0

                                        TextoGVS.C001 = .ID_DATA_VENCIMENTO & ""
                                        TextoGVS.C002 = "001::Fornecedor"
                                        TextoGVS.C003 = .ID_CONTA_CONTABIL & ""
                                        TextoGVS.C004 = .ID_ESPECIE_PAGAMENTO_DENOM & "-" & .ID_COMPETENCIA

                                        If .ID_NATUREZA_LANCAMENTO = "1" Then
                                            TextoGVS.C005 = Format6(.ID_VALOR, "##,##0.00")
                                            TextoGVS.C006 = ""
                                        Else
                                            TextoGVS.C005 = ""
                                            TextoGVS.C006 = Format6(.ID_VALOR, "##,##0.00")
                                        End If

                                        TextoGVS.C007 = ""
                                        TextoGVS.C008 = ""
                                        TextoGVS.C009 = .ID_CENTRO_CUSTO_CODIGO & ""
                                        TextoGVS.C010 = "BRL"
                                        TextoGVS.C011 = "GVS"

                                        sLinha = ""
                                        sLinha = sLinha & TextoGVS.C001 & ";" & TextoGVS.C002 & ";" & TextoGVS.C003 & ";" & TextoGVS.C004 & ";" & TextoGVS.C005 & ";"
                                        sLinha = sLinha & TextoGVS.C006 & ";" & TextoGVS.C007 & ";" & TextoGVS.C008 & ";" & TextoGVS.C009 & ";" & TextoGVS.C010 & ";"
                                        sLinha = sLinha & TextoGVS.C011

                                        FilePrintLine6(iArquivo, sLinha)

                                        iContaRegistros = iContaRegistros + 1

                                        oProgresso.CR_iTituloProcesso = "Processando ..."

                                        oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                        Call .LeProximo()

                                    Loop

                                    FileClose6(iArquivo)

                                End If

                            Case "CST0124"

                                .OrdemSet = 0

                                Call .MontaSetExportacao(vListaTitulos(iEmpresaExp).sListaTitulos)

                                ' Cleared for this pass.
                                sQuebraEspecie = ""
                                sQuebraTitulo = ""
                                dValorDesdobr = 0

                                If .Retorno = 0 Then

                                    Do Until .Retorno <> 0
                                        sQuebraTitulo = .ID_TITULO
                                        If sQuebraEspecie <> .ID_ESPECIE_PAGAMENTO Then

                                            If sQuebraEspecie = "" Then
                                                iArquivo = FreeFile6()
                                                sNomeArquivo = sDirTemp & Format6(objMovimentoSet02.ID_DATA_GERACAO, "yyyymmdd") & "_" & .ID_ESPECIE_PAGAMENTO & ".txt"
                                                FileOpen6(iArquivo, sNomeArquivo, If(InStr(sArquivosAbertos, "[" & sNomeArquivo & "]") > 0, OpenMode.Append, OpenMode.Output))
                                            Else
                                                ' Closes the previous kind's file.
                                                FileClose6(iArquivo)
                                                iArquivo = FreeFile6()
                                                sNomeArquivo = sDirTemp & Format6(objMovimentoSet02.ID_DATA_GERACAO, "yyyymmdd") & "_" & .ID_ESPECIE_PAGAMENTO & ".txt"
                                                FileOpen6(iArquivo, sNomeArquivo, If(InStr(sArquivosAbertos, "[" & sNomeArquivo & "]") > 0, OpenMode.Append, OpenMode.Output))
                                            End If

                                            sQuebraEspecie = .ID_ESPECIE_PAGAMENTO
                                            sArquivosAbertos = sArquivosAbertos & "[" & sNomeArquivo & "]"

                                        End If

                                        TextoMRC.C101.Value = "L"

                                        TextoMRC.C102.Value = "341"

                                        TextoMRC.C103.Value = Strings.Right(String6(4, "0") & Format6(.ID_FILIAL_CODIGO_HUMANUS), 4) & ""

                                        sCnpjFornec = fGetDeParaFornecPagto(ByVal6(.ID_FORNECEDOR_CODIGO))

                                        If sCnpjFornec = "" Then
                                            TextoMRC.C104.Value = Format6(oModObj.CR_fGetCgcCpfCompleto(.ID_EMP_CODIGO_HUMANUS, .ID_FILIAL_CODIGO_HUMANUS), "@@\.@@@\.@@@\/@@@@\-@@") & ""
                                        Else
                                            TextoMRC.C104.Value = Format6(sCnpjFornec, "@@\.@@@\.@@@\/@@@@\-@@") & ""
                                        End If

                                        TextoMRC.C105.Value = Strings.Right("0000" & .ID_FORNECEDOR_CODIGO, 4)
                                        TextoMRC.C106.Value = Strings.Left(Strings.Right("0000000000" & Format6(.ID_TITULO), 10) & Space(40), 40)
                                        TextoMRC.C107.Value = ""
                                        TextoMRC.C108.Value = .ID_STATUS_TITULO & ""
                                        TextoMRC.C109.Value = ""
                                        TextoMRC.C110.Value = ""

                                        TextoMRC.C111.Value = fGetCodFormaPagto(.ID_EMP_CODIGO_HUMANUS, sQuebraEspecie) & ""
                                        TextoMRC.C112.Value = Format6(.ID_CONTA_CONTABIL, "@\.@\.@\.@@\.@@@") & ""
                                        TextoMRC.C113.Value = "0000"

                                        TextoMRC.C114.Value = ""
                                        TextoMRC.C115.Value = "01.1.00001.004"

                                        TextoMRC.C116.Value = Strings.Right(String6(6, "0") & Replace(Format6(.ID_DATA_VENCIMENTO, "ddmmyy"), "/", ""), 6) & ""

                                        TextoMRC.C117.Value = Strings.Right(String6(6, "0") & Replace(Format6(.ID_DATA_EMISSAO, "ddmmyy"), "/", ""), 6) & ""
                                        TextoMRC.C118.Value = ""
                                        TextoMRC.C119.Value = Strings.Right(String6(6, "0") & Replace(Format6(.ID_DATA_VENCIMENTO, "ddmmyy"), "/", ""), 6) & ""
                                        TextoMRC.C120.Value = ""
                                        TextoMRC.C121.Value = "2"
                                        TextoMRC.C122.Value = "R$"
                                        TextoMRC.C123.Value = ""
                                        TextoMRC.C124.Value = fGetDeParaSeriePagto(ByVal6(.ID_SERIE)) & ""

                                        ' Running sum for this title, cleared when its pair is
                                        ' written.
                                        dValorDesdobr = dValorDesdobr + .ID_VALOR
                                        TextoMRC.C125.Value = Strings.Right(String6(18, "0") & Replace(Format6(dValorDesdobr, "#.0000"), ",", "."), 18) & ""
                                        TextoMRC.C126.Value = ""
                                        TextoMRC.C127.Value = "0000000000000.0000"
                                        TextoMRC.C128.Value = "0000000000000.0000"
                                        TextoMRC.C129.Value = "0000000000000.0000"
                                        TextoMRC.C130.Value = "0000000000000.0000"
                                        TextoMRC.C131.Value = "0000000000000.0000"
                                        TextoMRC.C132.Value = "0000000000000.0000"
                                        TextoMRC.C133.Value = "0000000000000.0000"
                                        TextoMRC.C134.Value = "0000000000000.0000"
                                        TextoMRC.C135.Value = "0000000000000.0000"
                                        TextoMRC.C136.Value = "0000000000000.0000"
                                        TextoMRC.C137.Value = ""
                                        TextoMRC.C138.Value = "0"
                                        TextoMRC.C139.Value = "0"
                                        TextoMRC.C140.Value = ""
                                        TextoMRC.C141.Value = Strings.Right(String6(6, "0") & Replace(Format6(.ID_DATA_EMISSAO, "ddmmyy"), "/", ""), 6) & ""
                                        TextoMRC.C142.Value = ""
                                        TextoMRC.C143.Value = "0"
                                        TextoMRC.C144.Value = ""
                                        TextoMRC.C145.Value = "0"
                                        TextoMRC.C146.Value = ""
                                        TextoMRC.C147.Value = "0"
                                        TextoMRC.C148.Value = Strings.Right(String6(4, "0") & .ID_EMP_CODIGO_HUMANUS, 4) & ""
                                        TextoMRC.C149.Value = ""
                                        TextoMRC.C150.Value = Strings.Right(String6(4, "0") & .ID_EMP_CODIGO_HUMANUS, 4) & ""
                                        TextoMRC.C151.Value = ""
                                        TextoMRC.C152.Value = "0000000000000.0000"
                                        TextoMRC.C153.Value = ""
                                        TextoMRC.C154.Value = "0000000000000.0000"
                                        TextoMRC.C155.Value = ""
                                        TextoMRC.C156.Value = "000000"
                                        TextoMRC.C157.Value = "000000"
                                        TextoMRC.C158.Value = "000000"
                                        TextoMRC.C159.Value = "Carla.Nunes"
                                        TextoMRC.C160.Value = ""
                                        TextoMRC.C161.Value = "0000000000000.0000"
                                        TextoMRC.C162.Value = "1"
                                        TextoMRC.C163.Value = "0"
                                        TextoMRC.C164.Value = ""
                                        TextoMRC.C165.Value = "0000000000000.0000"
                                        TextoMRC.C166.Value = "0000000000000.0000"
                                        TextoMRC.C167.Value = "0000000000000.0000"
                                        TextoMRC.C168.Value = "0"
                                        TextoMRC.C169.Value = ""
                                        TextoMRC.C170.Value = "000000000000"
                                        TextoMRC.C171.Value = ""
                                        TextoMRC.C172.Value = "T"
                                        TextoMRC.C173.Value = ""
                                        TextoMRC.C174.Value = "00000000000000"
                                        TextoMRC.C175.Value = ""
                                        TextoMRC.C176.Value = "0"
                                        TextoMRC.C177.Value = "0000000000000.0000"
                                        TextoMRC.C178.Value = "0000000000000.0000"
                                        TextoMRC.C179.Value = "0000000000000.0000"
                                        TextoMRC.C180.Value = ""
                                        TextoMRC.C181.Value = "0000"
                                        TextoMRC.C182.Value = "10"
                                        TextoMRC.C183.Value = .ID_HISTORICO_CONTABIL & ""
                                        TextoMRC.C184.Value = "0000"
                                        TextoMRC.C185.Value = "00000000000000.0000"
                                        TextoMRC.C186.Value = ""

                                        sLinha = ""
                                        sLinha = sLinha & TextoMRC.C101.Value & TextoMRC.C102.Value & TextoMRC.C103.Value & TextoMRC.C104.Value & TextoMRC.C105.Value & TextoMRC.C106.Value & TextoMRC.C107.Value & TextoMRC.C108.Value & TextoMRC.C109.Value & TextoMRC.C110.Value
                                        sLinha = sLinha & TextoMRC.C111.Value & TextoMRC.C112.Value & TextoMRC.C113.Value & TextoMRC.C114.Value & TextoMRC.C115.Value & TextoMRC.C116.Value & TextoMRC.C117.Value & TextoMRC.C118.Value & TextoMRC.C119.Value & TextoMRC.C120.Value
                                        sLinha = sLinha & TextoMRC.C121.Value & TextoMRC.C122.Value & TextoMRC.C123.Value & TextoMRC.C124.Value & TextoMRC.C125.Value & TextoMRC.C126.Value & TextoMRC.C127.Value & TextoMRC.C128.Value & TextoMRC.C129.Value & TextoMRC.C130.Value
                                        sLinha = sLinha & TextoMRC.C131.Value & TextoMRC.C132.Value & TextoMRC.C133.Value & TextoMRC.C134.Value & TextoMRC.C135.Value & TextoMRC.C136.Value & TextoMRC.C137.Value & TextoMRC.C138.Value & TextoMRC.C139.Value & TextoMRC.C140.Value
                                        sLinha = sLinha & TextoMRC.C141.Value & TextoMRC.C142.Value & TextoMRC.C143.Value & TextoMRC.C144.Value & TextoMRC.C145.Value & TextoMRC.C146.Value & TextoMRC.C147.Value & TextoMRC.C148.Value & TextoMRC.C149.Value & TextoMRC.C150.Value
                                        sLinha = sLinha & TextoMRC.C151.Value & TextoMRC.C152.Value & TextoMRC.C153.Value & TextoMRC.C154.Value & TextoMRC.C155.Value & TextoMRC.C156.Value & TextoMRC.C157.Value & TextoMRC.C158.Value & TextoMRC.C159.Value & TextoMRC.C160.Value
                                        sLinha = sLinha & TextoMRC.C161.Value & TextoMRC.C162.Value & TextoMRC.C163.Value & TextoMRC.C164.Value & TextoMRC.C165.Value & TextoMRC.C166.Value & TextoMRC.C167.Value & TextoMRC.C168.Value & TextoMRC.C169.Value & TextoMRC.C170.Value
                                        sLinha = sLinha & TextoMRC.C171.Value & TextoMRC.C172.Value & TextoMRC.C173.Value & TextoMRC.C174.Value & TextoMRC.C175.Value & TextoMRC.C176.Value & TextoMRC.C177.Value & TextoMRC.C178.Value & TextoMRC.C179.Value & TextoMRC.C180.Value
                                        sLinha = sLinha & TextoMRC.C181.Value & TextoMRC.C182.Value & TextoMRC.C183.Value & TextoMRC.C184.Value & TextoMRC.C185.Value & TextoMRC.C186.Value

                                        ' Held until the title break or the end of the set.
                                        sLinhaCab = sLinha

                                        TextoMRC.C035.Value = "U"
                                        TextoMRC.C036.Value = Strings.Right(String6(4, "0") & Format6(.ID_FILIAL_CODIGO_HUMANUS), 4)
                                        TextoMRC.C037.Value = "01.1.00001.004"
                                        TextoMRC.C038.Value = Strings.Right(String6(18, "0") & Replace(Format6(dValorDesdobr, "#.00"), ",", "."), 18)

                                        sLinha = ""
                                        sLinha = sLinha & TextoMRC.C035.Value & TextoMRC.C036.Value & TextoMRC.C037.Value & TextoMRC.C038.Value

                                        sLinhaDet = sLinha

                                        iContaRegistros = iContaRegistros + 1
                                        oProgresso.CR_iTituloProcesso = "Processando ..."
                                        oProgresso.CR_SetProgresso("", iContaRegistros * pTotal)

                                        Call .LeProximo()

                                        ' Writes the pair of the title just finished.
                                        If sQuebraTitulo <> .ID_TITULO Then
                                            FilePrintLine6(iArquivo, sLinhaCab)
                                            FilePrintLine6(iArquivo, sLinhaDet)
                                            sQuebraTitulo = .ID_TITULO
                                            dValorDesdobr = 0
                                        End If

                                    Loop

                                    If Trim(sLinhaCab) <> "" Then
                                        FilePrintLine6(iArquivo, sLinhaCab)
                                        FilePrintLine6(iArquivo, sLinhaDet)
                                        dValorDesdobr = 0
                                    End If

                                    ' Closes the file of the last kind in the G pass.
                                    FileClose6(iArquivo)

                                End If
                        End Select

                        ' Runs once per company, after both passes.
                        Select Case HSIS.CustomID
                            Case "CST0060"
                                ' Stores the same number already saved when the file was opened.
                                ' No CST0060 step in between changes sParametro.
                                sCmd = "UPDATE PARAMETRO_EMPRESA SET parEmpConteudoParam = '" & Val(sParametro) & "'"
                                sCmd = sCmd & " WHERE parEmpCodEmpresa = '" & Replace(vListaTitulos(iEmpresaExp).sCodEmpresa, "'", "''") & "' AND parEmpNroSequencial = 3000"

                                ' Executed on the same connection as the first update.
                                HSIS.BDConexao.Execute(sCmd)
                        End Select

                    Else

                        ' A company with no records stops the whole loop, so the companies after
                        ' it are not exported.
                        MsgBox6("Não há movimento para exportação!", vbInformation, "Aviso")

                        ' Closes the progress window before leaving the company loop. Sair closes
                        ' it again.
                        oProgresso.CR_Termina()
                        ' Leaves the For at once and skips the per-company close below. Sair
                        ' closes any open file.
                        Exit For
                    End If

                End With

                ' Closes the file left open by layouts that do not close it inside their branch.
                If iArquivo <> 0 Then
                    FileClose6(iArquivo)
                End If

                ' Ends this company's progress window before the next company opens its own.
                oProgresso.CR_Termina()

            Next iEmpresaExp

        Else
            ' No title is selected, so only this message is shown before Sair.
            MsgBox6("Selecione pelo menos um título!", vbInformation, "Crítica")
        End If

' Sair runs on every exit, normal or after an error.
Sair:

        ' Releases the detail reader.
        objMovimentoSet02 = Nothing

        If iArquivo <> 0 Then
            FileClose6(iArquivo)
        End If

        ' Closes the progress window even when an error left it open.
        oProgresso.CR_Termina()

        ' The grid, iCtrlExp and the mouse pointer are restored on every exit.
        GridHeader.Enabled = True
        iCtrlExp = 0
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

        ' Stops here so that normal completion does not fall into the error handler.
        Exit Sub

' Reached through On Error GoTo Erro from any runtime error in the method.
Erro:

        ' Error 32755 ends the export without a message.
        If Err.Number = 32755 Then
            ' Resume clears the error state and continues at Sair.
            Resume Sair
        End If

        ' Error 70 is reported with the same message for every layout, including the .txt ones.
        If Err.Number = 70 Then
            ' Error 70 gets its own message, and the cleanup at Sair still runs.
            MsgBox6("O arquivo CSV está aberto!", vbCritical, "Crítica")
            Resume Sair
        End If

        ' Any other error goes to CR_TrataErros with the error number, its text and a title that
        ' includes Erl().
        iEmpresaLite = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Exportação Movimento Financeiro - Linha: " & Erl())

        ' Runs the same cleanup as a normal exit.
        Resume Sair
        Resume

    End Sub

End Class
