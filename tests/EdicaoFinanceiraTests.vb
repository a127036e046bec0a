''' <summary>
''' Integração Financeira › Edição: titles of a generation that the test inserts, searched,
''' edited, deleted, exported, their detail lines and the De-Para mappings, through the forms that the
''' main window opens.
''' </summary>
Public Class EdicaoFinanceiraTests
    Implements IDisposable

    ' The session's values that the tests change, given back when each test ends.
    Private ReadOnly mCultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    ''' <summary>
    ''' Field initialisers run before the body of New, so these copies hold the values from before
    ''' AbreSessao and before any test sets CustomID or DiretorioTemp; Dispose writes them back.
    ''' </summary>
    Private ReadOnly mCustomID As String = CR77LibLogin.HSIS.CustomID
    Private ReadOnly mDiretorioTemp As String = CR77LibLogin.HSIS.DiretorioTemp

    ''' <summary>
    ''' Each test starts from the same seed: species E1 and the titles T1 and T2 of the 03/2024
    ''' generation, branch '1', each with two detail lines of 75,25, so 2 × 75,25 = 150,50, the
    ''' header's total.
    ''' </summary>
    Public Sub New()
        AbreSessao()
        ' The program's regional settings (pt-BR): its dates go into SQL as dd/mm/yyyy.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        ' The deletes come first so that the constructor can run again. Rows that an earlier test
        ' added to this competence, such as T3 to T10 or T1's copy in branch '2', are removed with
        ' the seed.
        Executa("DELETE FROM MOV_FINANCEIRO_HEADER WHERE ID_COMPETENCIA = '03/2024'")
        Executa("DELETE FROM MOV_FINANCEIRO_DETALHE WHERE ID_COMPETENCIA = '03/2024'")
        ' E1 is deleted by code and then inserted under the session's company, so a single E1
        ' exists whatever company left it.
        Executa("DELETE FROM FIN_ESPECIE_PAGTO WHERE CodEspecie = 'E1'")
        Executa("INSERT INTO FIN_ESPECIE_PAGTO (CodEmpresa, CodEspecie, Denominacao) VALUES (?, 'E1', 'Especie 1')", CR77LibLogin.HSIS.CodEmpresa)
        Responde(System.Windows.Forms.DialogResult.OK)
        For Each sTitulo In {"T1", "T2"}
            ' The generation date and hour are the same for every seeded row, so the competence
            ' list shows one generation. The due date and the value are written in the pt-BR form
            ' the program reads (20/03/2024, 150,50).
            Executa("INSERT INTO MOV_FINANCEIRO_HEADER (ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA, ID_ESPECIE_PAGAMENTO, ID_ESPECIE_PAGAMENTO_DENOM, ID_TITULO, ID_DATA_VENCIMENTO, ID_VALOR_TOTAL_TITULO, ID_STATUS_TITULO) VALUES ('2024-03-15', '10:20:30', ?, '1', '03/2024', 'E1', 'Especie 1', ?, '20/03/2024', '150,50', '0')", CR77LibLogin.HSIS.CodEmpresa, sTitulo)
            For iLinha = 1 To 2
                Executa("INSERT INTO MOV_FINANCEIRO_DETALHE (ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA, ID_ESPECIE_PAGAMENTO, ID_TITULO, ID_LINHA, ID_VALOR, ID_TIPO_FORNECEDOR, ID_CONTA_CONTABIL, ID_STATUS_TITULO, ID_FORNECEDOR_CODIGO, ID_MATRICULA_COLABORADOR, ID_CPF_COLABORADOR, ID_CENTRO_CUSTO_CODIGO, ID_DATA_EMISSAO, ID_DATA_VENCIMENTO, ID_SERIE, ID_NATUREZA_DESPESA, ID_NATUREZA_LANCAMENTO, ID_EMP_COD_FIN_CONTABIL, ID_FILIAL_COD_FIN_CONTABIL, ID_ESPECIE_PAGAMENTO_DENOM) VALUES ('2024-03-15', '10:20:30', ?, '1', '03/2024', 'E1', ?, ?, '75,25', ?, '1.1.01', '0', ?, ?, '12345678901', 'CC1', '15/03/2024', '20/03/2024', 'S1', 'ND1', ?, 'EF1', 'FF1', 'Especie 1')", CR77LibLogin.HSIS.CodEmpresa, sTitulo, CStr(iLinha), If(sTitulo = "T1", "I", "G"), "F" & iLinha, CStr(100 + iLinha), CStr(iLinha))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Every open form is disposed rather than closed, the main window included. Closing the main
    ''' window ends the session (see InicioTests).
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CR77LibLogin.HSIS.DiretorioTemp = mDiretorioTemp
        CR77LibLogin.HSIS.CustomID = mCustomID
        ' OpenForms is copied into a list first, because disposing a form removes it from the
        ' collection being walked.
        For Each f As System.Windows.Forms.Form In New List(Of System.Windows.Forms.Form)(System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form))
            f.Dispose()
        Next
        ' The culture goes back last, after the forms that used it are gone.
        Threading.Thread.CurrentThread.CurrentCulture = mCultura
    End Sub

    ''' <summary>
    ''' Runs a statement that returns no rows. Each value binds to the next ? in order, so the
    ''' number of values must match the number of marks.
    ''' </summary>
    Private Shared Sub Executa(ByVal pSql As String, ParamArray pValores() As Object)
        Dim oCmd As New ADODB.Command
        oCmd.ActiveConnection = CR77LibLogin.HSIS.BDConexao
        oCmd.CommandText = pSql
        For Each v In pValores
            oCmd.Parameters.Append(oCmd.CreateParameter(, , , , v))
        Next
        oCmd.Execute()
    End Sub

    ''' <summary>
    ''' Gives the first column of the first row, or Nothing when there is no row. A NULL column
    ''' comes back as DBNull, and COUNT(*) comes back as a Long (the tests compare with 2L).
    ''' </summary>
    Private Shared Function Le(ByVal pSql As String, ParamArray pValores() As Object) As Object
        Dim rs = Consulta(pSql, pValores)
        Return If(rs.EOF, Nothing, rs.Fields(0).Value)
    End Function

    ''' <summary>
    ''' The header form that the main window's Integração Financeira › Edição menu opens for the
    ''' customisation, with the generation of 03/2024 chosen in its list.
    ''' </summary>
    Private Function fAbreGeracao() As Object
        ' My.Forms gives the same main window on each call, so it is shown only the first time.
        Dim m = ZentaRia.My.MyProject.Forms.MDIZentaRia
        If Not m.Visible Then m.Show()
        ' The form that Edição opens depends on CustomID: CST0060, CST0121 and CST0124 get the New
        ' header form, any other code the older one, as the assertion below checks.
        m.mnuIntFin(1).PerformClick()
        Dim f As Object = m.ActiveMdiChild
        Assert.Equal(If({"CST0060", "CST0121", "CST0124"}.Contains(CR77LibLogin.HSIS.CustomID), "f77MovimentoFinHeaderNew", "f77MovimentoFinHeader"), f.Name)
        ' The competence is typed as its digits, 03/2024. All seeded headers share one generation
        ' date and hour, so the list holds exactly one generation, even after the extra titles of
        ' other tests are inserted.
        f.MskCompet.Text = "032024"
        Assert.Equal(1, f.CbLista.ListCount)
        ' Choosing the generation fills GridHeader with its titles, which the callers read next.
        f.CbLista.ListIndex = 0
        Return f
    End Function

    ''' <summary>Calls one of a form's own handlers, as its control would.</summary>
    Private Shared Sub Chama(ByVal pForm As Object, ByVal pMetodo As String)
        ' Handlers are non-public instance methods without parameters, named control_event. A
        ' misspelt name makes GetMethod return Nothing, and the Invoke call then fails.
        pForm.GetType().GetMethod(pMetodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(pForm, Nothing)
    End Sub

    ''' <summary>Clicks a row of a grid: it becomes the current row, then the form's Click handler runs.</summary>
    Private Shared Sub ClicaLinha(ByVal pForm As Object, ByVal pGrid As VBLibrary.VB6MSFlexGrid, ByVal pLinha As Integer, Optional ByVal pEvento As String = "Click")
        ' Row is set first because the handler works on the grid's current row.
        pGrid.Row = pLinha
        ' The handler's name is built from the grid's name, e.g. GridHeader_DblClick.
        Chama(pForm, pGrid.Name & "_" & pEvento)
    End Sub

    ''' <summary>
    ''' Run once for a code that opens the older header form (CST0083) and once for one that opens
    ''' the New form (CST0060).
    ''' </summary>
    <Theory>
    <InlineData("CST0083")>
    <InlineData("CST0060")>
    Public Sub BuscaOsTitulosDaGeracao(ByVal pCustomID As String)
        ' The code is set before the form opens, because it decides which form opens.
        CR77LibLogin.HSIS.CustomID = pCustomID
        Dim f = fAbreGeracao()
        ' Row 0 is the grid's header, so the titles start at row 1; column 2 holds the title, T1
        ' before T2.
        Assert.Equal("T1", f.GridHeader.get_TextMatrix(1, 2))
        Assert.Equal("T2", f.GridHeader.get_TextMatrix(2, 2))
        Assert.True(f.cmdExportacao.Enabled)
        Assert.Empty(Dialogos)
    End Sub

    ''' <summary>Ten titles stay in the grid, though its height holds fewer rows.</summary>
    <Fact>
    Public Sub BuscaDezTitulosSemPerderNenhum()
        CR77LibLogin.HSIS.CustomID = "CST0083"
        ' These extra headers leave out the optional columns. With the two seeded titles they make
        ' 10, so the grid needs 10 rows plus its header row: 11.
        For i = 3 To 10
            Executa("INSERT INTO MOV_FINANCEIRO_HEADER (ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA, ID_ESPECIE_PAGAMENTO, ID_TITULO) VALUES ('2024-03-15', '10:20:30', ?, '1', '03/2024', 'E1', ?)", CR77LibLogin.HSIS.CodEmpresa, "T" & i)
        Next
        Dim f = fAbreGeracao()
        Assert.Equal(11, f.GridHeader.Rows)
    End Sub

    <Theory>
    <InlineData("CST0083")>
    <InlineData("CST0060")>
    Public Sub EditaESalvaOCabecalhoEOStatusDosDetalhes(ByVal pCustomID As String)
        CR77LibLogin.HSIS.CustomID = pCustomID
        ' Status 9 'Pago' is recreated so that the pick list has a known entry.
        Executa("DELETE FROM FIN_STATUSTIT WHERE Codigo = '9'")
        Executa("INSERT INTO FIN_STATUSTIT (CodEmpresa, Codigo, Denominacao) VALUES (?, '9', 'Pago')", CR77LibLogin.HSIS.CodEmpresa)
        Dim f = fAbreGeracao()
        ' A double click opens the title for editing, and TxCampo(16) shows which title was
        ' opened.
        ClicaLinha(f, f.GridHeader, 1, "DblClick")
        Assert.Equal("T1", f.TxCampo(16).Text)
        ' OK answers this test's two dialogs, the status pick list and the notice after saving, in
        ' the order the last assertion lists them.
        Responde(System.Windows.Forms.DialogResult.OK)
        f.TxCampo(27).Text = "NF-9"
        ' The status comes from its pick list (the first entry is taken) and is carried to the title's lines.
        f.cmdPLst(5).PerformClick()
        Assert.Equal("9", f.TxCampo(28).Text)
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
        ' Only T1 changes: T2's invoice stays NULL, and its lines keep status '0'.
        Assert.Equal("NF-9", Le("SELECT ID_INVOICE FROM MOV_FINANCEIRO_HEADER WHERE ID_TITULO = 'T1'"))
        Assert.True(IsDBNull(Le("SELECT ID_INVOICE FROM MOV_FINANCEIRO_HEADER WHERE ID_TITULO = 'T2'")))
        ' Both of T1's lines get the status code and its denomination: 2 rows.
        Assert.Equal(2L, Le("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = 'T1' AND ID_STATUS_TITULO = '9' AND ID_STATUS_TITULO_DENOMINACAO = 'Pago'"))
        Assert.Equal(0L, Le("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = 'T2' AND ID_STATUS_TITULO = '9'"))
        Assert.Equal({"Status do Pagamento", "Aviso"}, Dialogos.ToArray())
    End Sub

    <Theory>
    <InlineData("CST0083")>
    <InlineData("CST0060")>
    Public Sub ExcluiOTituloESeusDetalhes(ByVal pCustomID As String)
        CR77LibLogin.HSIS.CustomID = pCustomID
        ' The title goes in every branch of the generation.
        Executa("INSERT INTO MOV_FINANCEIRO_HEADER (ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA, ID_ESPECIE_PAGAMENTO, ID_TITULO) VALUES ('2024-03-15', '10:20:30', ?, '2', '03/2024', 'E1', 'T1')", CR77LibLogin.HSIS.CodEmpresa)
        Executa("INSERT INTO MOV_FINANCEIRO_DETALHE (ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA, ID_ESPECIE_PAGAMENTO, ID_TITULO, ID_LINHA) VALUES ('2024-03-15', '10:20:30', ?, '2', '03/2024', 'E1', 'T1', '1')", CR77LibLogin.HSIS.CodEmpresa)
        Dim f = fAbreGeracao()
        ' A single click only selects the title. Yes then answers the delete confirmation.
        ClicaLinha(f, f.GridHeader, 1)
        Responde(System.Windows.Forms.DialogResult.Yes)
        f.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir)
        Assert.Equal(0L, Le("SELECT COUNT(*) FROM MOV_FINANCEIRO_HEADER WHERE ID_TITULO = 'T1'"))
        Assert.Equal(0L, Le("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = 'T1'"))
        ' T2's two lines survive, and the grid is filled again: T2 moves up to row 1 and row 2 is
        ' empty.
        Assert.Equal(2L, Le("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = 'T2'"))
        Assert.Equal("T2", f.GridHeader.get_TextMatrix(1, 2))
        Assert.Equal("", f.GridHeader.get_TextMatrix(2, 2))
    End Sub

    <Theory>
    <InlineData("CST0083")>
    <InlineData("CST0060")>
    Public Sub AbreOsDetalhesDoTitulo(ByVal pCustomID As String)
        CR77LibLogin.HSIS.CustomID = pCustomID
        Dim f = fAbreGeracao()
        ClicaLinha(f, f.GridHeader, 1)
        ' The details button is enabled once a title is selected.
        Assert.True(f.CmdDetalhes.Enabled)
        Dim sLinha As String = ""
        Responde(System.Windows.Forms.DialogResult.OK)
        ' The grid is read from Shown, while the detail form is up with its lines loaded. Column
        ' 28 holds the line number, so row 2 gives "2".
        AddHandler ZentaRia.My.MyProject.Forms.f77MovimentoFinDet.Shown, Sub() sLinha = ZentaRia.My.MyProject.Forms.f77MovimentoFinDet.GridDet.get_TextMatrix(2, 28)
        f.CmdDetalhes.PerformClick()
        Assert.Equal("2", sLinha)
        ' The detail form shows up among the dialogs under its title; OK answers it.
        Assert.Equal({"Detalhes dos Títulos"}, Dialogos.ToArray())
    End Sub

    <Theory>
    <InlineData("CST0083")>
    <InlineData("CST0060")>
    Public Sub AbreODeParaNaEspecieDePagamento(ByVal pCustomID As String)
        CR77LibLogin.HSIS.CustomID = pCustomID
        Executa("DELETE FROM CST_DEPARA WHERE TipoDePara = 'FIN_ESPECIE_PAGTO'")
        Executa("INSERT INTO CST_DEPARA (TipoDePara, CodHumanus, DenHumanus, CodDestino, DenDestino) VALUES ('FIN_ESPECIE_PAGTO', 'E1', 'Especie 1', 'D1', 'Destino 1')")
        Dim f = fAbreGeracao()
        f.cmdDePara.PerformClick()
        Dim d = ZentaRia.My.MyProject.Forms.frmCadDePara
        ' Opened from the header form, the De-Para form starts on the payment species type. Column
        ' 0 holds the Humanus code and column 2 the destination.
        Assert.StartsWith("FIN_ESPECIE_PAGTO", d.cmbTipoDePara.Text)
        Assert.Equal("E1", d.msfDados.get_TextMatrix(1, 0))
        Assert.Equal("D1", d.msfDados.get_TextMatrix(1, 2))
    End Sub

    ''' <summary>The detail form of title T1, as the header form opens it.</summary>
    Private Function fAbreDetalhes() As ZentaRia.f77MovimentoFinDet
        Dim f = fAbreGeracao()
        ClicaLinha(f, f.GridHeader, 1)
        ' A new instance is shown with Show instead of CmdDetalhes, so that the test keeps the
        ' form open and drives it. It lists the title selected in the header form, T1 in row 1.
        Dim d As New ZentaRia.f77MovimentoFinDet
        d.Show()
        Return d
    End Function

    <Fact>
    Public Sub ListaEMostraAsLinhasDoTitulo()
        Dim d = fAbreDetalhes()
        ' Only T1's two lines are listed: row 3 is empty, and T2's lines are not shown.
        Assert.Equal("1", d.GridDet.get_TextMatrix(1, 28))
        Assert.Equal("2", d.GridDet.get_TextMatrix(2, 28))
        Assert.Equal("", d.GridDet.get_TextMatrix(3, 28))
        ClicaLinha(d, d.GridDet, 2)
        ' TxDetalhe(30) holds the line and TxDetalhe(40) the ledger account of the current row.
        Assert.Equal("2", d.TxDetalhe(30).Text)
        Assert.Equal("1.1.01", d.TxDetalhe(40).Text)
        Assert.Empty(Dialogos)

        ' A line that is gone since the list was built is not shown, nor opened for editing, with the last one's data.
        Executa("DELETE FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = ? AND ID_LINHA = ?", "T1", "1")
        ClicaLinha(d, d.GridDet, 1, "DblClick")
        Assert.Equal("", d.TxDetalhe(30).Text)
        Assert.True(d.TxDetalhe(40).Locked)
    End Sub

    <Fact>
    Public Sub EditaSalvaEExcluiUmaLinha()
        Dim d = fAbreDetalhes()
        ClicaLinha(d, d.GridDet, 1, "DblClick")
        d.TxDetalhe(40).Text = "2.2.02"
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
        Assert.Equal("2.2.02", Le("SELECT ID_CONTA_CONTABIL FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = 'T1' AND ID_LINHA = '1'"))
        Assert.Equal("1.1.01", Le("SELECT ID_CONTA_CONTABIL FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = 'T1' AND ID_LINHA = '2'"))
        Assert.Empty(Dialogos)

        ' A supplier type other than I or G is refused, and the line keeps its own.
        ClicaLinha(d, d.GridDet, 1, "DblClick")
        ' TxDetalhe(31) is the supplier type; T1's lines were seeded with I.
        d.TxDetalhe(31).Text = "X"
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
        Assert.Equal("I", Le("SELECT ID_TIPO_FORNECEDOR FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = ? AND ID_LINHA = ?", "T1", "1"))

        ClicaLinha(d, d.GridDet, 2)
        Responde(System.Windows.Forms.DialogResult.Yes)
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir)
        Assert.Equal(1L, Le("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = 'T1'"))
        Assert.Equal(2L, Le("SELECT COUNT(*) FROM MOV_FINANCEIRO_DETALHE WHERE ID_TITULO = 'T2'"))
        Assert.Equal("", d.GridDet.get_TextMatrix(2, 28))
    End Sub

    ''' <summary>The De-Para form as the titles' form opens it, on the type that the user chooses in its list.</summary>
    Private Function fAbreDePara(ByVal pTipo As String) As ZentaRia.frmCadDePara
        ' CST0083 is fixed here, so the older header form opens the De-Para form.
        CR77LibLogin.HSIS.CustomID = "CST0083"
        fAbreGeracao().cmdDePara.PerformClick()
        Dim d = ZentaRia.My.MyProject.Forms.frmCadDePara
        ' Entries read "TYPE - denomination". The space after the type keeps a type from matching
        ' a longer one that starts with it. When no entry matches, ListIndex stays where it was.
        For i = 0 To d.cmbTipoDePara.ListCount - 1
            If d.cmbTipoDePara.List(i).StartsWith(pTipo & " ") Then d.cmbTipoDePara.ListIndex = i
        Next
        Return d
    End Function

    <Fact>
    Public Sub NavegaNosMapeamentosPorTipo()
        ' Beside the fixed types, each characteristic of CARACTERISTICA_HEADER is a type of its own.
        Executa("DELETE FROM CARACTERISTICA_HEADER WHERE cahCodAssunto = 'MAOOBRA'")
        ' A characteristic named MAOOBRA becomes a De-Para type. The EMPRESA mapping is there to
        ' show that the grid lists only the chosen type: row 2 stays empty.
        Executa("INSERT INTO CARACTERISTICA_HEADER (cahCodAssunto, cahDenominacao) VALUES ('MAOOBRA', 'Mão de Obra')")
        Executa("DELETE FROM CST_DEPARA WHERE TipoDePara IN ('MAOOBRA', 'EMPRESA')")
        Executa("INSERT INTO CST_DEPARA (TipoDePara, CodHumanus, DenHumanus, CodDestino, DenDestino) VALUES ('MAOOBRA', 'M1', 'Direta', 'DM1', 'Destino M1'), ('EMPRESA', '001', 'Empresa', 'DE1', 'Destino E')")
        Dim d = fAbreDePara("MAOOBRA")
        Assert.EndsWith(" - Mão de Obra", d.cmbTipoDePara.Text)
        Assert.Equal("M1", d.msfDados.get_TextMatrix(1, 0))
        Assert.Equal("", d.msfDados.get_TextMatrix(2, 0))
        ' A single click fills the destination fields from the row.
        ClicaLinha(d, d.msfDados, 1)
        Assert.Equal("DM1", d.txtCodDestino.Text)
        Assert.Equal("Destino M1", d.txtDenDestino.Text)
        Assert.Empty(Dialogos)
    End Sub

    <Fact>
    Public Sub IncluiEditaEExcluiUmMapeamento()
        Executa("DELETE FROM CST_DEPARA WHERE TipoDePara = 'SINDICATO'")
        ' All unions are replaced. S9 is inserted before S8, so getting S8 shows that the pick
        ' list goes by code, not by insertion order.
        Executa("DELETE FROM SINDICATO")
        Executa("INSERT INTO SINDICATO (sinCodSindicato, sinNomeSindicato) VALUES ('S9', 'Sindicato 9'), ('S8', 'Sindicato 8')")
        Dim d = fAbreDePara("SINDICATO")
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_INCLUI)
        ' The Humanus code comes from the type's pick list (its first entry, in code order, is taken).
        Responde(System.Windows.Forms.DialogResult.OK)
        d.cmdPList(0).PerformClick()
        Assert.Equal("S8", d.txtCodHumanus(0).Text)
        Assert.Equal("Sindicato 8", d.txtDenHumanus.Text)
        d.txtCodDestino.Text = "X9"
        d.txtDenDestino.Text = "Destino 9"
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
        ' The Humanus code and its denomination are saved with the destination.
        Assert.Equal("X9", Le("SELECT CodDestino FROM CST_DEPARA WHERE TipoDePara = 'SINDICATO' AND CodHumanus = 'S8' AND DenHumanus = 'Sindicato 8'"))
        Assert.Equal("S8", d.msfDados.get_TextMatrix(1, 0))

        ' A double click opens the mapping for editing. The save changes the destination and keeps
        ' the key S8.
        ClicaLinha(d, d.msfDados, 1, "DblClick")
        d.txtCodDestino.Text = "Y9"
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
        Assert.Equal("Y9", Le("SELECT CodDestino FROM CST_DEPARA WHERE TipoDePara = 'SINDICATO' AND CodHumanus = 'S8'"))
        ' Up to here, the pick list is the only dialog.
        Assert.Equal({"Sindicato"}, Dialogos.ToArray())

        ClicaLinha(d, d.msfDados, 1)
        ' Yes confirms the delete. No SINDICATO mapping is left, and the grid empties.
        Responde(System.Windows.Forms.DialogResult.Yes)
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.tpBotExcluir)
        Assert.Equal(0L, Le("SELECT COUNT(*) FROM CST_DEPARA WHERE TipoDePara = 'SINDICATO'"))
        Assert.Equal("", d.msfDados.get_TextMatrix(1, 0))
    End Sub

    ''' <summary>A branch picked from its list is saved under the session's company and the branch, the key the exports look up.</summary>
    <Fact>
    Public Sub IncluiUmaFilialComAEmpresaNaChave()
        Executa("DELETE FROM CST_DEPARA WHERE TipoDePara = 'FILIAL'")
        Dim d = fAbreDePara("FILIAL")
        ' The branch is taken from the pick list, and the key saved is company;branch, e.g.
        ' "001;1" for branch 1 of company 001.
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_INCLUI)
        d.cmdPList(0).PerformClick()
        d.txtCodDestino.Text = "DF1"
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
        Assert.Equal("DF1", Le("SELECT CodDestino FROM CST_DEPARA WHERE TipoDePara = 'FILIAL' AND CodHumanus = ?", CR77LibLogin.HSIS.CodEmpresa & ";1"))
    End Sub

    ''' <summary>Exports every title of the list, or only the one marked, into an empty folder; the files written, by name.</summary>
    Private Function fExporta(ByVal f As Object, Optional ByVal pSoOTitulo As Integer = -1) As SortedDictionary(Of String, String())
        ' The folder is unique to this process and is recreated empty, so only the files of this
        ' export are read.
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "zentaria_exportacao_" & Diagnostics.Process.GetCurrentProcess().Id)
        If IO.Directory.Exists(sDir) Then IO.Directory.Delete(sDir, True)
        IO.Directory.CreateDirectory(sDir)
        ' The folder chooser opens on the session's temporary folder; closing it keeps that folder.
        CR77LibLogin.HSIS.DiretorioTemp = sDir
        f.cmdExportacao.PerformClick()
        ' The export list shows both titles of the generation.
        Assert.Equal(2, f.lstTitulos.ListCount)
        ' Without an index, every title is marked; with one, only that entry, e.g. 1 is T2.
        If pSoOTitulo < 0 Then f.cmdSelFilTodos.PerformClick() Else f.lstTitulos.Selected(pSoOTitulo) = True
        ' Cancel answers the folder chooser, the one dialog expected.
        Responde(System.Windows.Forms.DialogResult.Cancel)
        f.cmdGeraExportacao.PerformClick()
        Assert.Equal({"Seleção de Diretório"}, Dialogos.ToArray())
        ' The keys are sorted, so the expected name lists are given in sorted order, and
        ' Values.First() holds the lines of the first name.
        Dim oArquivos As New SortedDictionary(Of String, String())
        For Each sArquivo In IO.Directory.GetFiles(sDir)
            oArquivos(IO.Path.GetFileName(sArquivo)) = IO.File.ReadAllLines(sArquivo)
        Next
        Return oArquivos
    End Function

    <Fact>
    Public Sub ExportaSoOsTitulosMarcados()
        CR77LibLogin.HSIS.CustomID = "CST0083"
        ' Only T2 is marked, so one file is written. No area code is set in this test, so its name
        ' has an empty part where the layout test's files carry RH, and 20032024 is the due date.
        Dim oArquivos = fExporta(fAbreGeracao(), 1)
        Assert.Equal({"001__F1_20032024.csv"}, oArquivos.Keys.ToArray())
        Assert.Contains(";T2       ;", oArquivos.Values.First()(0))
    End Sub

    ''' <summary>
    ''' Each customisation writes its files in its own layout: T1's lines are of individual
    ''' suppliers (first pass), T2's of global ones (second pass); line 1 is a debit, line 2 a credit.
    ''' </summary>
    <Theory>
    <InlineData("CST0036", "001_RH_D1_20032024.csv")>
    <InlineData("CST0083", "001_RH_D1_20032024.csv|001_RH_F1_20032024.csv")>
    <InlineData("CST0104", "20240315.txt")>
    <InlineData("CST0060", "DE1_15032024_8.txt")>
    <InlineData("CST0121", "001_G_20032024.csv|001_I_20032024.csv")>
    <InlineData("CST0124", "20240315_E1.txt")>
    Public Sub ExportaOsTitulosNoLeiauteDaCustomizacao(ByVal pCustomID As String, ByVal pArquivos As String)
        CR77LibLogin.HSIS.CustomID = pCustomID
        ' Mappings: species E1 to D1, the session's company to DE1, and branch "company;1" to DF1.
        Executa("DELETE FROM CST_DEPARA WHERE TipoDePara IN ('FIN_ESPECIE_PAGTO', 'EMPRESA', 'FILIAL')")
        Executa("INSERT INTO CST_DEPARA (TipoDePara, CodHumanus, CodDestino) VALUES ('FIN_ESPECIE_PAGTO', 'E1', 'D1'), ('EMPRESA', ?, 'DE1'), ('FILIAL', ?, 'DF1')", CR77LibLogin.HSIS.CodEmpresa, CR77LibLogin.HSIS.CodEmpresa & ";1")
        Executa("DELETE FROM FIN_SIGLAREAGER WHERE Codigo = 'A1'")
        Executa("INSERT INTO FIN_SIGLAREAGER (CodEmpresa, Codigo, Denominacao) VALUES (?, 'A1', 'RH')", CR77LibLogin.HSIS.CodEmpresa)
        ' Every seeded line gets area A1, whose denomination RH appears in some file names.
        Executa("UPDATE MOV_FINANCEIRO_DETALHE SET ID_SIGLA_AREA = 'A1' WHERE ID_COMPETENCIA = '03/2024'")
        Executa("DELETE FROM PARAMETRO_EMPRESA WHERE parEmpNroSequencial = 3000")
        ' Company parameter 3000 starts at 7. CST0060 numbers its file 7 + 1 = 8, hence
        ' DE1_15032024_8.txt, and keeps 8.
        Executa("INSERT INTO PARAMETRO_EMPRESA (parEmpCodEmpresa, parEmpNroSequencial, parEmpConteudoParam) VALUES (?, 3000, '7')", CR77LibLogin.HSIS.CodEmpresa)

        Dim oArquivos = fExporta(fAbreGeracao())
        ' Split gives the expected names in the same sorted order as the keys.
        Assert.Equal(Split(pArquivos, "|"), oArquivos.Keys.ToArray())
        Dim l() As String = oArquivos.Values.First()
        Select Case pCustomID
            Case "CST0036"
                Dim c() As String = Split(l(0), ";")
                ' T1's first line: type I, account, CPF, generation date, due date, the 150,50
                ' total written as 15050, and two further fields.
                Assert.Equal({"I", "1.1.01    ", "12345678901   ", "20240315", "20240320", "15050         ", "2E00000001", "E100000T1"}, {c(0), c(5), c(7), c(10), c(11), c(13), c(15), c(24)})
                c = Split(l(1), ";")
                ' The second line is T2's: a global supplier, with no CPF.
                Assert.Equal({"", "2E00000002", "E100000T2"}, {Trim(c(7)), c(15), c(24)})
            Case "CST0083"
                ' T1's individual lines go one per detail line, 75,25 each, into the D1 file; T2
                ' goes as one line of 150,50 into the F1 file.
                Assert.Equal({"EF1;FF1 ;RH ;T100101  ;001;   ;ND1       ;D1    ;S1;15/03/2024;20/03/2024;          75,25;         ;         ;         ",
                              "EF1;FF1 ;RH ;T100102  ;001;   ;ND1       ;D1    ;S1;15/03/2024;20/03/2024;          75,25;         ;         ;         "}, l)
                Assert.Equal({"EF1;FF1 ;RH ;T2       ;001;   ;ND1       ;F1    ;S1;15/03/2024;20/03/2024;         150,50;         ;         ;         "}, oArquivos("001_RH_F1_20032024.csv"))
            Case "CST0104"
                ' CST0104 writes a single file with 11 lines for the two titles.
                Assert.Equal(11, l.Length)
                Assert.Equal("FPDE1 20240315" & Space(181) & "00000", l(0))
                Assert.StartsWith("TTDE1 KA2024033120240331BRLFOPAG03/2024    FOPAG03/2024", l(1))
                Assert.StartsWith("DDS1F1         7525           20240320A", l(2))
                Assert.Contains("ND1     DF1", l(2))
                Assert.StartsWith("DS401.1.01    7525           CC1", l(3))
                Assert.StartsWith("DS501.1.01", l(5))
                Assert.EndsWith("00010", Trim(l(10)))
            Case "CST0060"
                Assert.Equal(9, l.Length)
                Assert.Equal("H;E1;DE1-D1-101;15/03/2024;15/03/2024;BRL;;20/03/2024;03/2024;", l(0))
                Assert.Equal("P;E1;DE1-D1-102;2;1;1.1.01;CC1;75,25;75,25;;", l(5))
                Assert.Equal("I;E1;DE1-D1-0324;1;N;150,50;150,50;", l(7))
                ' The file number follows the company's parameter 3000, which keeps the last one.
                Assert.Equal("8", Le("SELECT parEmpConteudoParam FROM PARAMETRO_EMPRESA WHERE parEmpNroSequencial = 3000"))
            Case "CST0121"
                Assert.Equal({"DATA;TIPO DE CONTA;CONTA;TEXTO;VALOR DÉBITO;VALOR CRÉDITO;TIPO DE CONTRA PARTIDA;CONTA;CENTRO DE CUSTO;MOEDA;EMPRESA",
                              "20/03/2024;001::Fornecedor;1.1.01;Especie 1-03/2024;75,25;;;;CC1;BRL;GVS",
                              "20/03/2024;001::Fornecedor;1.1.01;Especie 1-03/2024;;75,25;;;CC1;BRL;GVS"}, oArquivos("001_I_20032024.csv"))
            Case "CST0124"
                ' One file per species and generation date: the second pass (T2) adds to the first (T1).
                Assert.Equal(4, l.Length)
                Assert.Contains("00000000T1", l(0))
                Assert.StartsWith("L3410001", l(2))
                Assert.Contains("00F2      00000000T2", l(2))
                Assert.Contains("0000000000150.5000", l(2))
                Assert.Equal("U000101.1.00001.004           000000000000150.50", l(3))
        End Select
    End Sub

End Class
