' Lets the user pick companies and payroll sheet types, list the matching sheets for a competence
' in the grid grCot, mark rows there, and then either generate or print the project split for the
' marked sheets. Generation reads payroll detail rows, loads each person's project participations,
' and inserts split amounts into RATEIO_PROJETO. When CTLib.CT_TipoRateioProjeto is nonzero it
' uses RATEIO_PROJETO_ATIV and the activity variants of the tables and reports instead. The search
' fills vEmpresa and vTpFolha, and both generation and printing rebuild the parallel vt arrays
' from the rows marked in column 3. The insert helpers read whatever row the shared field dset is
' positioned on. The competence value llCompetencia is captured only when the competence box loses
' focus, so the search, generation and printing all use the value from that moment.
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports VBLibrary
#End Region
Partial Friend Class f77ApropriaProjeto
    Inherits VBLibrary.VB6Form
#Region "Variáveis Locais"
    ''' <summary>
    ''' Shared between cmdGeraRateio_Click and both insert helpers. The helpers read company,
    ''' person, sheet, dates and payment date from the row this recordset is currently on, so it
    ''' must stay on that row until the helper returns. sCarregaTpFol declares its own local dset,
    ''' so loading the type list leaves this field alone.
    ''' </summary>
    Private dset As ADODB.Recordset
    ''' <summary>
    ''' Project participation rows for the person being processed. They are reopened each time the
    ''' person code changes during generation, and closed in Form_Unload.
    ''' </summary>
    Private dsetprg As ADODB.Recordset
    Private lsDtCompet As String = ""
    ''' <summary>
    ''' Set only in txeCompet_LostFocus, and 0 when the box is empty. It is then used as the
    ''' competence filter for the sheet search, the DELETE and SELECT in generation, and the report
    ''' selection formula.
    ''' </summary>
    Private llCompetencia As Integer
    ''' <summary>
    ''' These six arrays run in parallel and are 1-based, with slot 0 left unused. Each index is one
    ''' row marked in column 3 of grCot, taken in grid order. Both cmdGeraRateio_Click and the
    ''' IMPRIME toolbar action rebuild them from the grid before use.
    ''' </summary>
    Private vtCodEmpresa() As String
    Private vtCodFolha() As String
    Private vtDtInicVigencia() As Object
    Private vtDtFimVigencia() As Object

    ''' <summary>
    ''' vtTpFol holds the sheet type from CR_fGetTipoFolha. A value of 2 makes every filter built
    ''' from these arrays leave out the validity dates. vtCaracFolha holds the numeric form of the
    ''' characteristic text shown in grid column 6.
    ''' </summary>
    Private vtTpFol() As Short
    Private vtCaracFolha() As Short

    ''' <summary>
    ''' Scratch SQL text that several routines overwrite: the project query inside the generation
    ''' loop and both insert helpers. Generation therefore copies its base FROM/WHERE clause into
    ''' sSql before the loop reuses this field.
    ''' </summary>
    Private Sql As String = ""
    ''' <summary>
    ''' Project code chosen through PL1's Change event with Indice 0, or empty when that lookup is
    ''' cancelled. Printing uses it only when optOpc(1) is selected.
    ''' </summary>
    Private sProjeto As String = ""

    ''' <summary>
    ''' Parallel 1-based arrays holding the current person's project list, with the count kept in
    ''' iPreponderante. The count restarts at 0 for each new person and ReDim Preserve only grows or
    ''' reshapes the arrays. Entries left over from a previous person are overwritten or sit past
    ''' iTot, so the split loop never reads them.
    ''' </summary>
    Private tbCodProj() As String
    Private tbCodAtiv() As String
    Private tbParticip() As Single
    Private tbPreponderante() As Short

    ''' <summary>
    ''' Form_Load assigns a new instance to this field before setting its preview dimensions. The
    ''' printing code works on that instance.
    ''' </summary>
    Private Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    Private ArqMsg As Short
#End Region

#Region "Seleção de Folhas"
    Private FlagErro As Boolean
    ''' <summary>
    ''' Both arrays are 1-based and refilled by each cmdBuscaFolhas_Click. Element 0 is an empty
    ''' string. vEmpresa also builds the company IN lists in generation and printing, so those lists
    ''' reflect the last search, not the current state of the checked list.
    ''' </summary>
    Private vEmpresa() As String
    Private vTpFolha() As String
#End Region
#Region "Construtor"
    ''' <summary>
    ''' The constructor builds the control arrays after the designer components exist. optOpc and
    ''' opRes list their _001 control first, so index 0 of each array is the _001 button.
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
        cmdPLst = New VB6ControlArray(Of VB6CommandButton)(New VB6CommandButton() {cmdPLst_000, cmdPLst_001})
        optOpc = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {optOpc_001, optOpc_000})
        opRes = New VB6ControlArray(Of VB6OptionButton)(New VB6OptionButton() {opRes_001, opRes_000})
        Me.ObjectIsInitializing = False
    End Sub
#End Region
#Region "Carrega Tipos de Folha"
    ''' <summary>
    ''' Fills the checked list with one "NN.NN - name" item per TIPOFOLHA row, in code order. It
    ''' pre-checks each item for which CR_f77GetFolhaProcesso returns 1. The counter i moves with
    ''' every item added, so it always equals the index of the item just appended.
    ''' </summary>
    Private Sub sCarregaTpFol(ByRef pLstTpFol As VBLibrary.VB6CheckedListBox)

        Dim Sql As String = "", sCodFolha As String, sTpFolha As String, iRet As Short, i As Short
        Dim dset As ADODB.Recordset

        On Error GoTo Carrega_ERRO

        ' Clearing first keeps i aligned with list positions starting at 0. Otherwise Selected(i)
        ' would check the wrong items.
        pLstTpFol.Clear()

        Sql = "SELECT * FROM TIPOFOLHA ORDER BY tflCodFolha"
        dset = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , 0)
        If Not dset.EOF Then
            i = 0
            While Not dset.EOF
                ' A code whose numeric value is 102 is shown as "01.02". cmdBuscaFolhas_Click
                ' later reads characters 1-2 and 4-5 of the item to rebuild "0102", so this fixed
                ' layout must be kept.
                sCodFolha = VB6Methods.Format6(dset.Fields("tflCodFolha").Value, "00\.00", 0, 0)
                sTpFolha = sCodFolha & " - "
                sTpFolha = sTpFolha & dset.Fields("tflDenominRotina").Value
                pLstTpFol.AddItem(sTpFolha, -1)
                ' A return of 1 pre-checks the sheet. The warning texts in cmdGeraRateio_Click
                ' treat 1 as flagged in the sheet registry for this generation and 2 as not
                ' flagged.
                iRet = CR77Lib.oModObj.CR_f77GetFolhaProcesso(5, "000", dset.Fields("tflCodFolha").Value)
                If iRet = 1 Then
                    pLstTpFol.Selected(i) = True
                End If
                i = i + 1
                dset.MoveNext()
            End While

        End If

Carrega_TerminaFunc:
        ' Both the normal end and the error path finish here, releasing the local recordset
        ' reference.
        dset = Nothing
        Sql = ""
        Exit Sub
Carrega_ERRO:
        Dim iErro As Int16
        iErro = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carga Cód. Folhas")
        ' CR_TrataErros decides how to go on: 4 retries the failing statement, 5 continues with
        ' the next one, and any other value leaves through Carrega_TerminaFunc.
        Select Case iErro
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        Resume Carrega_TerminaFunc
    End Sub
#End Region
#Region "Busca Folhas "
    ''' <summary>
    ''' Validates the competence, collects the checked companies and sheet types into vEmpresa and
    ''' vTpFolha, then lists in grCot every sheet of each company whose code matches a checked type.
    ''' On success it enables generation and the report tab.
    ''' </summary>
    Private Sub cmdBuscaFolhas_Click() Handles cmdBuscaFolhas.Click
        Dim i As Short
        Dim linha As Short
        Dim y As Short
        Dim x As Short
        Dim maxI As Short

        On Error GoTo Busca_Folhas_ERR
        ' The search object iterates sheets with MontaSet, Retorno and LeProximo. It is given the
        ' session connection and database class here, and the company and competence for each pass
        ' inside the loop.
        Dim oCarteiraFichaFinanc As New o77ParametroCalculo

        With oCarteiraFichaFinanc
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With

        ' An invalid competence shows message 535, switches to tab 2 and puts focus on the box
        ' before anything else is built.
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.cr_Competencia_Invalida Then
            i = CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 2
            txeCompet.SetFocus()
            Exit Sub
        End If
        'Empresas
        y = 0
        'Verifica se existe alguma empresa selecionada
        ReDim Preserve vEmpresa(y)
        ' Index 0 was just reset, and each checked item is appended from index 1. So y ends as the
        ' number of checked companies, and 0 means none was checked.
        maxI = lstEmpresa.ListCount - 1
        For i = 0 To maxI
            If lstEmpresa.Selected(i) Then
                y = y + 1
                ReDim Preserve vEmpresa(y)
                ' Takes the text before the first "-" and trims it, so "001 - Name" yields "001".
                ' Every list item must contain a "-" for this to work.
                vEmpresa(y) = Trim(Mid(lstEmpresa.List(i), 1, InStr(lstEmpresa.List(i), "-") - 1))
            End If
        Next i
        If y = 0 Then
            VB6Methods.MsgBox6("Selecione pelo menos uma empresa!", MsgBoxStyle.Information, "Crítica")
            SSTab1.Tab = 0
            Exit Sub
        End If

        'Tipos de Folha
        x = 0
        'Verifica se existe algum Tipo de folha selecionado
        ReDim Preserve vTpFolha(x)
        ' Same pattern for sheet types. x counts the checked types and 0 stops the search with a
        ' message on tab 1.
        maxI = lstTpFolha.ListCount - 1
        For i = 0 To maxI
            If lstTpFolha.Selected(i) Then
                x = x + 1
                ReDim Preserve vTpFolha(x)
                ' For an item "01.02 - Name", characters 1-2 and 4-5 give "01" & "02" = "0102".
                ' This is the raw code form that CodFolha is compared against below.
                vTpFolha(x) = Mid(lstTpFolha.List(i), 1, 2) & Mid(lstTpFolha.List(i), 4, 2)
            End If
        Next i
        If x = 0 Then
            VB6Methods.MsgBox6("Selecione pelo menos um tipo de folha!", MsgBoxStyle.Information, "Crítica")
            SSTab1.Tab = 1
            Exit Sub
        End If

        '**************************************************
        '* Busca as folhas
        '**************************************************
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        ' Setting Rows to 1 drops every data row while keeping the header. Then the grid gets
        ' enough empty rows to fill its visible height.
        With grCot
            .Rows = 1
            .Rows = .Height / 235
        End With

        linha = 0

        ' Each company is crossed with each checked type, and every pair runs a fresh MontaSet
        ' pass that keeps only sheets whose CodFolha equals that type. For example, 2 companies
        ' and 3 types make 6 passes over the company's sheets.
        For y = 1 To VB6ArrayMethods.UBound6(vEmpresa, 1)
            For x = 1 To VB6ArrayMethods.UBound6(vTpFolha, 1)

                With oCarteiraFichaFinanc
                    .CodEmpresa = vEmpresa(y)
                    .DataCompetencia = llCompetencia
                    .ValidFolha = 0
                    .MontaSet()
                    ' Retorno stays 0 while the object is on a sheet, and LeProximo at the end of
                    ' the loop advances it. Without that call the loop would never end.
                    While oCarteiraFichaFinanc.Retorno = 0
                        If .CodFolha = vTpFolha(x) Then
                            ' linha starts at 0 so that the first match lands on row 1, just below
                            ' the header row.
                            If linha = 0 Then linha = 1
                            grCot.Row = linha
                            '------------
                            grCot.Col = 0
                            grCot.ColAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                            grCot.Text = .CodEmpresa
                            '------------
                            grCot.Col = 1
                            grCot.ColAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                            ' The sheet code is shown in the dotted "01.02" form. Generation and
                            ' printing split it at the dot to rebuild the raw code.
                            grCot.Text = VB6Methods.Format6(.CodFolha, "0#\.0#", 0, 0)
                            '-----------
                            grCot.Col = 2
                            grCot.Text = CR77Lib.oModObj.CR_fGetNomeFolha(CR77Lib.P_EmpTpFolha, .CodFolha)
                            ' Recupera o tipo da Folha

                            Dim iTpFol As Short

                            ' The sheet type is needed to turn the numeric characteristic into the
                            ' text written in column 6. Generation reverses that text with
                            ' CR_fCaracFolhaNum using the same type.
                            iTpFol = CR77Lib.oModObj.CR_fGetTipoFolha(CR77Lib.P_EmpTpFolha, .CodFolha)
                            grCot.Col = 3
                            grCot.ColAlignment(3) = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                            ' Column 3 starts empty. It holds only the mark picture that
                            ' grCot_Click and CmdSelTodasFolhas_Click set, and that mark is how
                            ' generation and printing choose rows.
                            grCot.Text = ""
                            grCot.Col = 4
                            grCot.ColAlignment(4) = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                            grCot.Text = VB6Methods.Format6(.DtInicVigencia, "dd/mm/yyyy", 0, 0)
                            grCot.Col = 5
                            grCot.ColAlignment(5) = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                            grCot.Text = VB6Methods.Format6(.DtFimVigencia, "dd/mm/yyyy", 0, 0)
                            grCot.Col = 6
                            grCot.ColAlignment(6) = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                            grCot.Text = CR77Lib.CR_fCaracFolhaLit(.CaracFolha, iTpFol)
                            linha = linha + 1
                            ' When the next row would fall past the last one, the grid grows by
                            ' exactly one row, so long results keep appending.
                            If linha > grCot.Rows - 1 Then
                                grCot.Rows = linha + 1
                            End If

                        End If
                        oCarteiraFichaFinanc.LeProximo()
                    End While
                End With
            Next
        Next


        ' With no match, the text goes in column 1 and column 0 stays blank. Row clicks and
        ' select-all check column 0, so this row can never be marked.
        If linha = 0 Then
            grCot.Row = 1
            grCot.Col = 1
            grCot.Text = "<tabela vazia>"
        End If
        ' Reached only when the search completes, so generation and the report tab open only after
        ' a search.
        grCot.Enabled = True
        cmdGeraRateio.Enabled = True
        SSTab1.TabEnabled(3) = True
        CRTBAR1.CR_SetBarra("0000001")
Busca_Folhas_ENT:
        ' The normal end and the error path both come here to reposition the grid, release the
        ' search object and restore the cursor.
        grCot.Row = 1
        grCot.Col = 0
        oCarteiraFichaFinanc = Nothing
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
Busca_Folhas_ERR:
        Dim ErrResponse As Integer
        ErrResponse = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Busca Folhas")
        ' Only a 5 from CR_TrataErros continues with the next statement. Every other answer
        ' abandons the search through Busca_Folhas_ENT.
        If ErrResponse = 5 Then
            Resume Next
        End If
        Resume Busca_Folhas_ENT
    End Sub
#End Region
#Region "Cotação"
    ''' <summary>
    ''' Passes the chosen indicator to the quote form through CTLib and shows that form modally. It
    ''' then copies the quote date, value, multiplier and divisor back into the four fields used by
    ''' printing.
    ''' </summary>
    Private Sub cmdCotacao_Click() Handles cmdCotacao.Click
        CTLib.F_ratCodIndic = txCodIndic.Text
        CTLib.F_ratNomeIndic = txNomeIndic.Text
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        My.Forms.f77Cotacao.Show(1, Nothing)
        ' An empty F_DataCotacao means no quote came back, so the four fields are cleared.
        ' Printing then refuses to run while an indicator is still selected.
        If CTLib.F_DataCotacao <> "" Then
            txeDataCotac.Text = VB6Methods.Format6(CTLib.F_DataCotacao, "dd/mm/yyyy", 0, 0)
            txValorCotac.Text = VB6Methods.Format6(CTLib.F_ValorCotacao, "#,###,##0.00", 0, 0)
            txMultiplCotac.Text = VB6Methods.Format6(CTLib.F_MultCotacao, "#,###,##0.00", 0, 0)
            txDivisCotac.Text = VB6Methods.Format6(CTLib.F_DivCotacao, "#,###,##0.00", 0, 0)
        Else
            txeDataCotac.Text = ""
            txValorCotac.Text = ""
            txMultiplCotac.Text = ""
            txDivisCotac.Text = ""
        End If
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub
#End Region
#Region "Desmarca todas as empresas"
    ''' <summary>
    ''' Unchecks every company. This does not clear the grid or vEmpresa, which keep the values of
    ''' the last search.
    ''' </summary>
    Private Sub cmdDesmEmpTodos_Click() Handles cmdDesmEmpTodos.Click
        Dim i As Short
        For i = 0 To lstEmpresa.ListCount - 1
            lstEmpresa.Selected(i) = False
        Next i
    End Sub
#End Region
#Region "Desmarca todas as folhas"
    ''' <summary>
    ''' Removes the mark from every grid row that has a company in column 0. Blank rows and the
    ''' empty-result row are left alone.
    ''' </summary>
    Private Sub CmdDesTodasFolhas_Click() Handles CmdDesTodasFolhas.Click
        Dim l As Short
        For l = 1 To grCot.Rows - 1
            grCot.Row = l
            grCot.Col = 0
            If grCot.Text <> "" Then
                grCot.Col = 3
                grCot.CellPicture = VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
        Next
    End Sub
#End Region
#Region "Desmarca todos os tipos de folha"
    ''' <summary>
    ''' Unchecks every sheet type. vTpFolha is only refreshed by the next search.
    ''' </summary>
    Private Sub CmdDesTodos_Click() Handles CmdDesTodos.Click
        Dim i As Short
        For i = 0 To lstTpFolha.ListCount - 1
            lstTpFolha.Selected(i) = False
        Next i
    End Sub
#End Region
#Region "Geração do Rateio"
    ''' <summary>
    ''' Rebuilds the vt arrays from the marked rows and confirms mismatches with the sheet registry.
    ''' It then deletes earlier results for those sheets and reads the matching payroll detail rows
    ''' in person order. For each row it splits the amounts over the person's projects through the
    ''' insert helpers. Problems found along the way go to a per-station log and trigger the summary
    ''' form at the end.
    ''' </summary>
    Private Sub cmdGeraRateio_Click() Handles cmdGeraRateio.Click
        Dim Resposta As Short
        On Error GoTo Gera_Rateio_Err
        Dim iCodError As Short
        Dim i As Short
        Dim j As Short
        Dim iRegCot As Short
        Dim iNumLinCot As Integer
        Dim iTpFolha As Short
        Dim rateio, rateio1 As Double
        Dim iTotRegDataCur As Integer
        Dim iCtdRegDataCur As Integer
        Dim lRateio As Double
        Dim lValor As Double
        Dim iRet As Short
        Dim sNome, sCodigo As String
        Dim sCodFolha As String = ""
        Dim bJaExiste As Boolean
        Dim sMsg As String = ""
        Dim iFolhaAtiva As Short
        Dim iNumPreponderante As Short
        Dim iPreponderante As Short
        Dim iPrepAux As Short
        Dim iTot As Short
        Dim sSql As String = ""
        Dim sNomeExtenso As String = ""
        Dim sCodPessoaAnt As Integer

        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.cr_Competencia_Invalida Then
            i = CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 2
            txeCompet.SetFocus()
            Exit Sub
        End If

        ' The first pass only counts marked rows so the arrays can be sized. A cell counts as
        ' marked when its picture is the same object as picOk.Picture, which is exactly what the
        ' mark routines assign.
        iNumLinCot = grCot.Rows - 1
        iRegCot = 0
        For i = 1 To iNumLinCot
            grCot.Row = CShort(i)
            grCot.Col = 3
            If grCot.CellPicture Is picOk.Picture Then
                iRegCot = iRegCot + 1
            End If
        Next

        If iRegCot = 0 Then
            iCodError = CR77Lib.oErr.CR_Msg(267, vbCritical, "Crítica")
            SSTab1.Tab = 2
            Exit Sub
        End If
        ' ReDim without Preserve throws away the previous contents. Slots 1 through iRegCot are
        ' filled by the second pass and slot 0 stays unused.
        ReDim vtCodEmpresa(iRegCot)
        ReDim vtCodFolha(iRegCot)
        ReDim vtDtInicVigencia(iRegCot)
        ReDim vtDtFimVigencia(iRegCot)
        ReDim vtTpFol(iRegCot)
        ReDim vtCaracFolha(iRegCot)
        iRegCot = 0
        ' The second pass counts again from 0, so iRegCot indexes the arrays in grid order while
        ' the marked rows are copied.
        For i = 1 To iNumLinCot
            grCot.Row = CShort(i)
            grCot.Col = 3
            If grCot.CellPicture Is picOk.Picture Then
                iRegCot = iRegCot + 1
                grCot.Col = 0
                vtCodEmpresa(iRegCot) = grCot.Text
                grCot.Col = 1
                j = InStr(grCot.Text, ".")
                ' Splits the dotted code at the dot: "01.02" gives "01" & "02" = "0102", the raw
                ' form used in the SQL filters.
                vtCodFolha(iRegCot) = VB.Left(grCot.Text, j - 1) & VB.Right(grCot.Text, 2)
                grCot.Col = 4
                ' The validity dates are kept as the dd/mm/yyyy text shown in the grid.
                ' CR_FormatData and the report's Year/Month/Day calls convert them later.
                vtDtInicVigencia(iRegCot) = grCot.Text
                grCot.Col = 5
                vtDtFimVigencia(iRegCot) = grCot.Text
                grCot.Col = 6
                iTpFolha = CR77Lib.oModObj.CR_fGetTipoFolha(CR77Lib.P_EmpTpFolha, Trim(vtCodFolha(iRegCot)))
                vtTpFol(iRegCot) = iTpFolha
                vtCaracFolha(iRegCot) = CR77Lib.CR_fCaracFolhaNum(grCot.Text, iTpFolha)
                iFolhaAtiva = CR77Lib.oModObj.CR_f77GetFolhaProcesso(5, "000", vtCodFolha(iRegCot))
                ' A marked sheet that the registry reports as 2 needs a Yes to go on. No returns
                ' to tab 2 before any table has been changed.
                If iFolhaAtiva = 2 Then
                    grCot.Col = 1
                    sCodigo = grCot.Text
                    grCot.Col = 2
                    sNome = grCot.Text
                    sMsg = "A folha " & sCodigo & " - " & sNome & " NÃO está assinalada no Cadastro de Folhas"
                    sMsg = sMsg & " como integrando a geração do Rateio! Prossegue assim mesmo?"
                    Resposta = VB6Methods.MsgBox6(sMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Aviso")
                    If Resposta = MsgBoxResult.Yes Then
                    Else
                        SSTab1.Tab = 2
                        Exit Sub
                    End If
                End If
            Else
                ' Unmarked rows are checked too, skipping rows with no sheet code in column 1. A
                ' sheet the registry flags with 1 but the user left out also asks for
                ' confirmation.
                grCot.Col = 1
                If grCot.Text <> "" Then
                    j = InStr(grCot.Text, ".")
                    sCodFolha = VB.Left(grCot.Text, j - 1) & VB.Right(grCot.Text, 2)

                    iFolhaAtiva = CR77Lib.oModObj.CR_f77GetFolhaProcesso(5, "000", sCodFolha)
                    If iFolhaAtiva = 1 Then
                        grCot.Col = 1
                        sCodigo = grCot.Text
                        grCot.Col = 2
                        sNome = grCot.Text
                        sMsg = "A folha " & sCodigo & " - " & sNome & " está assinalada no Cadastro de Folhas"
                        sMsg = sMsg & " como integrando a geração do Rateio! Prossegue assim mesmo?"
                        Resposta = VB6Methods.MsgBox6(sMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Aviso")
                        If Resposta = MsgBoxResult.Yes Then
                        Else
                            SSTab1.Tab = 2
                            Exit Sub
                        End If
                    End If
                End If
            End If


            ' Yields to the message loop once per grid row so the form stays responsive during the
            ' scan.
            VB6Methods.DoEvents6()
        Next

        If iRegCot = 0 Then
            iCodError = CR77Lib.oErr.CR_Msg(267, vbCritical, "Crítica")
            SSTab1.Tab = 2
            Exit Sub
        End If

        ' Everything from here runs only after every confirmation was accepted. That is where the
        ' audit entry, the log file and the deletions begin.
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        CR77Lib.oAudit.CR_Registra("Cálc. Apropriação por Projeto")
        Dim f As Short = -1

        f = VB6FileMethods.FreeFile6(0)
        Dim arq As String
        ' For station number 7 the log is named "APJ00007.LOG" in the session temp folder. Output
        ' mode recreates it on every run, so it holds only this run's occurrences.
        arq = CR77LibLogin.HSIS.DiretorioTemp & "APJ" & VB6Methods.Format6(CR77LibLogin.HSIS.NroEstacao, "0000#", 0, 0) & ".LOG"
        VB6FileMethods.FileOpen6(f, arq, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

        VB6FileMethods.FilePrintLine6(f, "Ocorrências no Cálculo da Apropriação por Projeto")
        VB6FileMethods.FilePrintLine6(f, "*----------------------------------------------------------")
        Dim ExisteOcorrencia As Boolean = False
        ' Removes rows already written for each marked sheet and the current competence, so
        ' running generation again replaces results instead of adding to them. Type 2 sheets are
        ' matched without their start-of-validity date.
        For j = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)

            ' 1. Exclui os registros existentes 
            If CTLib.CT_TipoRateioProjeto = 0 Then
                Sql = "DELETE FROM RATEIO_PROJETO"
                ' *************************************
                Sql += " WHERE rtpCodEmpresa = '" & fAspas(vtCodEmpresa(j)) & "'"
                Sql += " AND rtpTipoFolhaSecund = '" & fAspas(vtCodFolha(j)) & "'"
                If vtTpFol(j) <> 2 Then
                    Sql += " AND rtpDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtInicVigencia(j), CR77LibLogin.HSIS.BDClasse)
                End If
                Sql += " AND rtpDataCompet = " & llCompetencia
                Sql += " AND rtpCaracFolha = " & CStr(vtCaracFolha(j))
            Else
                Sql = "DELETE FROM RATEIO_PROJETO_ATIV"
                ' *************************************
                Sql += " WHERE rtpCodEmpresa =  '" & fAspas(vtCodEmpresa(j)) & "'"
                Sql += " AND rtpTipoFolhaSecund = '" & fAspas(vtCodFolha(j)) & "'"
                If vtTpFol(j) <> 2 Then
                    Sql += " AND rtpDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtInicVigencia(j), CR77LibLogin.HSIS.BDClasse)
                End If
                Sql += " AND rtpDataCompet = " & llCompetencia
                Sql += " AND rtpCaracFolha = " & CStr(vtCaracFolha(j))

            End If
            CR77LibLogin.HSIS.BDConexao.Execute(Sql)
        Next

        ' This clause is shared by the count query and the data query. It is built once and
        ' prefixed with SELECT Count(*) or SELECT *.
        Sql = "FROM FICHAFINANC_HEADER, FICHAFINANC_DETALHE, RUBRICA"
        ' The company list comes from vEmpresa of the last search. For example, two companies give
        ' "In ('001','002')", and the ")" after the loop closes it.
        For i = 1 To VB6ArrayMethods.UBound6(vEmpresa, 1)
            If i = 1 Then
                Sql += " WHERE FICHAFINANC_HEADER.fihCodEmpresa In ('" & fAspas(vEmpresa(i)) & "'"
            Else
                Sql += ",'" & fAspas(vEmpresa(i)) & "'"
            End If
        Next i
        Sql += ")"

        ' These conditions join each header to its detail rows on person, competence, sheet,
        ' secondary sheet, start date and characteristic, and each detail to its rubric.
        Sql += " AND fihCodPessoa = finCodPessoa"
        Sql += " AND fihDataCompet = finDataCompet"
        Sql += " AND fihTipoFolha = finTipoFolha"
        Sql += " AND fihTipoFolhaSecund = finTipoFolhaSecund"
        Sql += " AND fihDtInicVigencia = finDtInicVigencia"
        Sql += " AND fihCaracFolha = finCaracFolha"
        Sql += " AND finCodigoRubrica = rubCodigoRubrica"
        Sql += " AND fihDataCompet = " & llCompetencia

        ' Adds one parenthesised condition per marked sheet and joins them with OR inside an outer
        ' group. Two sheets give " AND ((sheet A ...) OR (sheet B ...))". Type 2 sheets carry no
        ' date conditions.
        For i = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
            If i = 1 Then
                If vtTpFol(i) <> 2 Then
                    Sql += " AND ((fihTipoFolhaSecund = '" & fAspas(vtCodFolha(i)) & "'"
                    Sql += " AND fihDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtInicVigencia(i), CR77LibLogin.HSIS.BDClasse)
                    Sql += " AND fihDtFimVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtFimVigencia(i), CR77LibLogin.HSIS.BDClasse)
                    Sql += " AND fihCaracFolha = " & CStr(vtCaracFolha(i)) & ")"
                Else
                    Sql += " AND ((fihTipoFolhaSecund = '" & fAspas(vtCodFolha(i)) & "'"
                    Sql += " AND fihCaracFolha = " & CStr(vtCaracFolha(i)) & ")"
                End If
            Else
                If vtTpFol(i) <> 2 Then
                    Sql += " OR (fihTipoFolhaSecund = '" & fAspas(vtCodFolha(i)) & "'"
                    Sql += " AND fihDtInicVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtInicVigencia(i), CR77LibLogin.HSIS.BDClasse)
                    Sql += " AND fihDtFimVigencia = " & CR77Lib.oLib.CR_FormatData(vtDtFimVigencia(i), CR77LibLogin.HSIS.BDClasse)
                    Sql += " AND fihCaracFolha = " & CStr(vtCaracFolha(i)) & ")"
                Else
                    Sql += " OR (fihTipoFolhaSecund = '" & fAspas(vtCodFolha(i)) & "'"
                    Sql += " AND fihCaracFolha = " & CStr(vtCaracFolha(i)) & ")"
                End If
            End If
        Next i

        ' Closes the outer group opened by the first sheet. The marked-row check above guarantees
        ' at least one sheet, so the parentheses always balance.
        If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
            Sql += ")"
        End If


        sSql = "SELECT Count(*)  AS C " & Sql

        ' The count comes first to size the progress step. If it is 0, message 16 is shown, the
        ' log is closed and the routine returns before the progress window is opened.
        dset = CR77LibLogin.HSIS.BDConexao.Execute(sSql, , 0)
        iTotRegDataCur = dset.Fields("c").Value

        If iTotRegDataCur = 0 Then
            iCodError = CR77Lib.oErr.CR_Msg(16, vbCritical, "Crítica")
            VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            VB6FileMethods.FileClose6(f)
            Exit Sub
        End If

        Dim Progresso As Single
        ' Each processed row adds this share of 100. With 400 rows every row adds 0.25, and the
        ' bar reads 50 after row 200.
        Progresso = 100 / iTotRegDataCur
        iCtdRegDataCur = 0
        sSql = "SELECT * " & Sql
        ' Ordering by person is required. Projects are loaded only when the person code changes
        ' from the previous row, so all rows of one person must come together.
        sSql = sSql & " ORDER BY finCodPessoa, finCodigoRubrica"
        dset.Close()
        dset = CR77LibLogin.HSIS.BDConexao.Execute(sSql, , 0)
        iCodError = CR77LibView.CR_fSetProgresso("Cálculo da Apropriação...", 2, "Inicializando... ", "", 0)
        ' Starting at 0 makes the first row, for any nonzero person code, load its projects.
        sCodPessoaAnt = 0
        While Not dset.EOF
            If dset.Fields("fihCodPessoa").Value <> sCodPessoaAnt Then
                sCodPessoaAnt = dset.Fields("fihCodPessoa").Value
                ' The participation table follows the same mode switch as the result table. The
                ' activity table also supplies pjpCodAtividade.
                If CTLib.CT_TipoRateioProjeto = 0 Then
                    Sql = "SELECT * FROM PROJETO_PESSOA"
                Else
                    Sql = "SELECT * FROM PROJETO_PESSOA_ATIV"
                End If
                Sql += " WHERE pjpCodPessoa = " & dset.Fields("finCodPessoa").Value
                ' Keeps participations in force for the competence: the initial competence is at
                ' or before it, and the final one is 0 (open ended) or at or after it.
                Sql += " AND pjpCompetInicial <= " & llCompetencia
                Sql += " AND (pjpCompetFinal = 0 OR pjpCompetFinal >= " & llCompetencia & ")"
                Sql += " ORDER BY pjpCodProjeto"
                ' The previous person's recordset is closed before it is replaced. The check skips
                ' the first person, when dsetprg is still Nothing.
                If Not dsetprg Is Nothing AndAlso dsetprg.State <> ADODB.ObjectStateEnum.adStateClosed Then dsetprg.Close()
                dsetprg = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , 0)

                ' These values are reset once per person. bJaExiste keeps its value for every
                ' rubric row of that person, so a person rejected here has no rows written at all.
                bJaExiste = False
                iNumPreponderante = 0
                iPreponderante = 0
                'Pessoa sem projeto nesta competência
                If dsetprg.EOF Then
                    ' In standard mode, unless the session CustomID equals the literal shown, a
                    ' person with no participations is logged and skipped. Otherwise, and always
                    ' in activity mode, the code below assumes a single 100% preponderant entry.
                    If CR77LibLogin.HSIS.CustomID <> "CST0053" And CTLib.CT_TipoRateioProjeto = 0 Then
                        sNomeExtenso = "Colaborador sem projeto nesta competência!"
                        sNomeExtenso += "(" & dset.Fields("fihNroMatrExterno").Value & " - "
                        sNomeExtenso += dset.Fields("fihNomeExtenso").Value & ")"
                        ExisteOcorrencia = True
                        VB6FileMethods.FilePrintLine6(f, sNomeExtenso)
                        bJaExiste = True
                        ' Jumps past the project loop straight to the row processing. Since
                        ' bJaExiste is True, nothing is written for this row.
                        GoTo Proxima
                    Else
                        ' Sem projeto, assume-se um com participação de 100 porcento,
                        ' pois nesse cliente estas informações são geradas pela
                        ' Aplicação e evitam pessoas sem projetos

                        iPreponderante = iPreponderante + 1
                        ' The fallback entry is index 1. In standard mode it uses the header's
                        ' fihCodLotacao as project. In activity mode it uses the fixed literals
                        ' for both project and activity.
                        ReDim Preserve tbCodProj(iPreponderante)
                        ReDim Preserve tbCodAtiv(iPreponderante)
                        ReDim Preserve tbParticip(iPreponderante)
                        ReDim Preserve tbPreponderante(iPreponderante)


                        If CTLib.CT_TipoRateioProjeto = 0 Then
                            tbCodProj(iPreponderante) = dset.Fields("fihCodLotacao").Value
                        Else
                            tbCodProj(iPreponderante) = "XXXXXXXXXXXXXXXXX"
                            tbCodAtiv(iPreponderante) = "XXXXXXXXXXXXXXXXX"
                        End If

                        tbParticip(iPreponderante) = 100
                        tbPreponderante(iPreponderante) = 1

                        ' The fallback entry counts as one preponderant project, so the
                        ' single-preponderant check below accepts it.
                        iNumPreponderante = iNumPreponderante + tbPreponderante(iPreponderante)
                        If CTLib.CT_TipoRateioProjeto = 0 Then
                            sNomeExtenso = "Colaborador sem projeto nesta competência. " & "Assumido código da Lotação!"
                            sNomeExtenso += "(" & dset.Fields("fihNroMatrExterno").Value & " - "
                            sNomeExtenso += dset.Fields("fihNomeExtenso").Value & ")"
                            ExisteOcorrencia = True
                            VB6FileMethods.FilePrintLine6(f, sNomeExtenso)
                        End If
                    End If
                End If
                ' Appends each participation row. Their percentages are used as given, and nothing
                ' here checks that they add up to 100.
                While Not dsetprg.EOF
                    iPreponderante = iPreponderante + 1
                    ReDim Preserve tbCodProj(iPreponderante)
                    ReDim Preserve tbCodAtiv(iPreponderante)
                    ReDim Preserve tbParticip(iPreponderante)
                    ReDim Preserve tbPreponderante(iPreponderante)
                    tbCodProj(iPreponderante) = dsetprg.Fields("pjpCodProjeto").Value
                    If CTLib.CT_TipoRateioProjeto <> 0 Then
                        tbCodAtiv(iPreponderante) = dsetprg.Fields("pjpCodAtividade").Value
                    End If
                    tbParticip(iPreponderante) = CR77Lib.oLib.CR_fFormataValor(dsetprg.Fields("pjpParticipacao").Value)
                    ' A Null preponderant flag counts as 0, meaning not preponderant.
                    If IsDBNull(dsetprg.Fields("pjpPreponderante").Value) Then
                        tbPreponderante(iPreponderante) = 0
                    Else
                        tbPreponderante(iPreponderante) = dsetprg.Fields("pjpPreponderante").Value
                    End If
                    iNumPreponderante = iNumPreponderante + tbPreponderante(iPreponderante)
                    dsetprg.MoveNext()
                    VB6Methods.DoEvents6()
                End While
                ' Exactly one preponderant project is required. Zero or more than one is logged
                ' and marks the person to be skipped for all of their rows.
                If iNumPreponderante = 0 Then
                    sNomeExtenso = "Colaborador sem projeto preponderante nesta competência!"
                    sNomeExtenso += "(" & dset.Fields("fihNroMatrExterno").Value & " - "
                    sNomeExtenso += dset.Fields("fihNomeExtenso").Value & ")"
                    ExisteOcorrencia = True
                    VB6FileMethods.FilePrintLine6(f, sNomeExtenso)
                    bJaExiste = True
                ElseIf iNumPreponderante > 1 Then
                    sNomeExtenso = "Colaborador com mais de um projeto preponderante nesta competência!"
                    sNomeExtenso += "(" & dset.Fields("fihNroMatrExterno").Value & " - "
                    sNomeExtenso += dset.Fields("fihNomeExtenso").Value & ")"
                    ExisteOcorrencia = True
                    VB6FileMethods.FilePrintLine6(f, sNomeExtenso)
                    bJaExiste = True
                End If
            End If
Proxima:
            If bJaExiste Then
            Else
                ' The accumulators restart for each payroll row, so the remainder given to the
                ' last project is worked out per rubric.
                iPrepAux = 0
                lRateio = 0
                lValor = 0
                ' iTot limits the loop to the current person's entries. Leftover slots from
                ' earlier people beyond this count are never read.
                iTot = iPreponderante
                For iPrepAux = 1 To iTot
                    ' Rateia com base nos coeficientes do Projeto
                    If tbPreponderante(iPrepAux) = 1 And dset.Fields("rubParticipaRateio").Value = 0 Then
                        rateio1 = CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value)
                        rateio = CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value)
                        If CTLib.CT_TipoRateioProjeto = 0 Then
                            iRet = fGravaRateioPrjPadrao(tbCodProj(iPrepAux), dset.Fields("finCodigoRubrica").Value, rateio1, rateio)
                        Else
                            iRet = fGravaRateioPrjAtividade(tbCodProj(iPrepAux), tbCodAtiv(iPrepAux), dset.Fields("finCodigoRubrica").Value, rateio1, rateio)
                        End If
                        ' A -1 from either insert helper aborts the whole run through Sai,
                        ' skipping the success message. Rows already inserted are kept.
                        If iRet = -1 Then
                            GoTo Sai
                        Else
                            Exit For
                        End If
                    ElseIf dset.Fields("rubParticipaRateio").Value <> 0 Then
                        ' Rateia com base nos coeficientes
                        If iPrepAux = iTot Then
                            ' Example with 10.00 and shares of 33.33, 33.33 and 33.34: the first
                            ' two get 3.33 each, and the last gets 10.00 - 6.66 = 3.34 whatever
                            ' its own percentage is.
                            rateio = VB6Methods.Format6(CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value) - lRateio, "#,##0.00", 0, 0)
                            rateio1 = VB6Methods.Format6(CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value) - lValor, "#,##0.00", 0, 0)
                        Else
                            rateio = VB6Methods.Format6((CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorMonetario").Value) * (tbParticip(iPrepAux) / 100)), "#,##0.00", 0, 0)
                            ' Truncating after the two-decimal format keeps each part from being
                            ' rounded up. Any cents lost this way end up in the last entry's
                            ' remainder.
                            rateio = CR77Lib.oLib.CR_fTrunca(rateio, 2)
                            lRateio = lRateio + rateio
                            rateio1 = VB6Methods.Format6((CR77Lib.oLib.CR_fFormataValor(dset.Fields("finValorReferencia").Value) * (tbParticip(iPrepAux) / 100)), "#,##0.00", 0, 0)
                            rateio1 = CR77Lib.oLib.CR_fTrunca(rateio1, 2)
                            lValor = lValor + rateio1
                        End If
                        If CTLib.CT_TipoRateioProjeto = 0 Then
                            iRet = fGravaRateioPrjPadrao(tbCodProj(iPrepAux), dset.Fields("finCodigoRubrica").Value, rateio1, rateio)
                        Else
                            iRet = fGravaRateioPrjAtividade(tbCodProj(iPrepAux), tbCodAtiv(iPrepAux), dset.Fields("finCodigoRubrica").Value, rateio1, rateio)
                        End If
                        If iRet = -1 Then
                            GoTo Sai
                        End If
                    End If
                Next iPrepAux
            End If
            ' The counter moves for every payroll row, including skipped people, so the bar still
            ' reaches 100.
            iCtdRegDataCur = iCtdRegDataCur + 1
            iCodError = CR77LibView.CR_fSetProgresso("Cálculo da Apropriação...", 1, "Processando...", "", Progresso * iCtdRegDataCur)
            dset.MoveNext()
            VB6Methods.DoEvents6()
        End While
        ' Shown only when every row was processed. An insert failure jumps to Sai and bypasses it.
        VB6Methods.MsgBox6("Rotina concluída com sucesso!", MsgBoxStyle.Information, Me.Caption)

        ' Finaliza e sai da execução
Sai:
        ' Cleanup shared by normal completion, insert failure and the error handler. The progress
        ' window is reset and the log closed before the summary form opens.
        CR77Lib.CR_sResetProgresso()
        If Not f = -1 Then
            VB6FileMethods.FileClose6(f)
        End If
        ' The summary form opens only if at least one occurrence line was written to the log
        ' during this run.
        If ExisteOcorrencia Then
            CTLib.CT_iTipoResumo = 1
            CTLib.CT_sTitResumo = "Ocorrências no Cálculo da Apropriação por Projeto"
            My.Forms.f77Resumo.Show(1, Nothing)
        End If
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Gera_Rateio_Err:
        Dim iErro As Int16
        iErro = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Cálculo Apropriação Projetos")
        ' Same convention as the other handlers: 4 retries and 5 continues. Anything else goes to
        ' Sai, so the log is closed and the cursor restored even after an error.
        Select Case iErro
            Case 4 : Resume
            Case 5 : Resume Next
        End Select
        Resume Sai
        Resume

    End Sub
#End Region
#Region "Grava Rateio"
    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, for example
    ''' "a'b" becomes "a''b". Concatenating with "" turns Nothing into an empty string.
    ''' </summary>
    Private Function fAspas(ByVal pValor As Object) As String
        fAspas = Replace(pValor & "", "'", "''")
    End Function

    ''' <summary>
    ''' Inserts one split row into RATEIO_PROJETO. Project, rubric and the two values come from the
    ''' parameters, and everything else comes from the row dset is on. It returns 0 after the insert
    ''' and -1 when the error handler gives up, which makes the caller stop the run.
    ''' </summary>
    Private Function fGravaRateioPrjPadrao(ByVal pCodProjeto As String, ByVal pCodRubrica As Short, ByVal pValorReferencia As Double, ByVal pValorMonetario As Double) As Short
        On Error GoTo Inclui_Ocorrencia_Err

        Sql = "INSERT INTO RATEIO_PROJETO("
        ' *************************************
        Sql += " rtpCodEmpresa,"
        Sql += " rtpCodProjeto,"
        Sql += " rtpCodPessoa,"
        Sql += " rtpTipoFolha,"
        Sql += " rtpTipoFolhaSecund,"
        Sql += " rtpDataCompet,"
        Sql += " rtpDtInicVigencia,"
        Sql += " rtpDtFimVigencia,"
        Sql += " rtpCaracFolha,"
        Sql += " rtpCodigoRubrica,"
        Sql += " rtpValorReferencia,"
        Sql += " rtpValorMonetario,"
        Sql += "rtpDataPagto)"
        Sql += " VALUES ("
        Sql += "'" & fAspas(dset.Fields("fihCodEmpresa").Value) & "',"
        Sql += "'" & fAspas(pCodProjeto) & "',"
        Sql += dset.Fields("finCodPessoa").Value & ","
        Sql += "'" & fAspas(dset.Fields("finTipoFolha").Value) & "',"
        Sql += "'" & fAspas(dset.Fields("finTipoFolhaSecund").Value) & "',"
        Sql += dset.Fields("finDataCompet").Value & ","
        ' Blank dates are written as SQL NULL. Otherwise CR_FormatDataEdit renders them in the
        ' form needed by the session's database class.
        If Trim(dset.Fields("finDtInicVigencia").Value) = "" Then
            Sql += "NULL,"
        Else
            Sql += CR77Lib.oLib.CR_FormatDataEdit(dset.Fields("finDtInicVigencia").Value, CR77LibLogin.HSIS.BDClasse, "") & ","
        End If
        If Trim(dset.Fields("finDtFimVigencia").Value) = "" Then
            Sql += "NULL,"
        Else
            Sql += CR77Lib.oLib.CR_FormatDataEdit(dset.Fields("finDtFimVigencia").Value, CR77LibLogin.HSIS.BDClasse, "") & ","
        End If
        Sql += dset.Fields("finCaracFolha").Value & ","
        Sql += CStr(pCodRubrica) & ","
        ' The Double values go through CStr and then CR_DesformatVlr before being placed unquoted
        ' in the VALUES list.
        Sql += CR77Lib.oLib.CR_DesformatVlr(CStr(pValorReferencia)) & ","
        Sql += CR77Lib.oLib.CR_DesformatVlr(CStr(pValorMonetario)) & ","
        If Trim(dset.Fields("fihDataPagto").Value) = "" Then
            Sql += "NULL)"
        Else
            Sql += CR77Lib.oLib.CR_FormatDataEdit(dset.Fields("fihDataPagto").Value, CR77LibLogin.HSIS.BDClasse, "") & ")"
        End If
        CR77LibLogin.HSIS.BDConexao.Execute(Sql)
        fGravaRateioPrjPadrao = 0
Inclui_TerminaFunc:
        Exit Function
Inclui_Ocorrencia_Err:
        Dim iErro As Int16

        iErro = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Inclusão de Ocorrência")
        Select Case iErro
            Case 4 : Resume
            Case 5 : Resume Next
        End Select
        ' The -1 is set only when CR_TrataErros returned neither 4 nor 5. The code then leaves
        ' through Inclui_TerminaFunc.
        fGravaRateioPrjPadrao = -1
        Resume Inclui_TerminaFunc
        Resume
    End Function

    ''' <summary>
    ''' Activity-mode counterpart of fGravaRateioPrjPadrao, writing to RATEIO_PROJETO_ATIV with the
    ''' extra rtpCodAtividade column. Its source row, NULL handling and return values are the same.
    ''' </summary>
    Private Function fGravaRateioPrjAtividade(ByVal pCodProjeto As String, ByVal pCodAtividade As String, ByVal pCodRubrica As Short, ByVal pValorReferencia As Double, ByVal pValorMonetario As Double) As Short
        On Error GoTo Inclui_Ocorrencia_Err

        Sql = "INSERT INTO RATEIO_PROJETO_ATIV("
        ' *************************************
        Sql += " rtpCodEmpresa,"
        Sql += " rtpCodProjeto,"
        Sql += " rtpCodAtividade,"
        Sql += " rtpCodPessoa,"
        Sql += " rtpTipoFolha,"
        Sql += " rtpTipoFolhaSecund,"
        Sql += " rtpDataCompet,"
        Sql += " rtpDtInicVigencia,"
        Sql += " rtpDtFimVigencia,"
        Sql += " rtpCaracFolha,"
        Sql += " rtpCodigoRubrica,"
        Sql += " rtpValorReferencia,"
        Sql += " rtpValorMonetario,"
        Sql += "rtpDataPagto)"
        Sql += " VALUES ("
        Sql += "'" & fAspas(dset.Fields("fihCodEmpresa").Value) & "',"
        Sql += "'" & fAspas(pCodProjeto) & "',"
        Sql += "'" & fAspas(pCodAtividade) & "',"
        Sql += dset.Fields("finCodPessoa").Value & ","
        Sql += "'" & fAspas(dset.Fields("finTipoFolha").Value) & "',"
        Sql += "'" & fAspas(dset.Fields("finTipoFolhaSecund").Value) & "',"
        Sql += dset.Fields("finDataCompet").Value & ","
        If Trim(dset.Fields("finDtInicVigencia").Value) = "" Then
            Sql += "NULL,"
        Else
            Sql += CR77Lib.oLib.CR_FormatDataEdit(dset.Fields("finDtInicVigencia").Value, CR77LibLogin.HSIS.BDClasse, "") & ","
        End If
        If Trim(dset.Fields("finDtFimVigencia").Value) = "" Then
            Sql += "NULL,"
        Else
            Sql += CR77Lib.oLib.CR_FormatDataEdit(dset.Fields("finDtFimVigencia").Value, CR77LibLogin.HSIS.BDClasse, "") & ","
        End If
        Sql += dset.Fields("finCaracFolha").Value & ","
        Sql += CStr(pCodRubrica) & ","
        Sql += CR77Lib.oLib.CR_DesformatVlr(CStr(pValorReferencia)) & ","
        Sql += CR77Lib.oLib.CR_DesformatVlr(CStr(pValorMonetario)) & ","
        If Trim(dset.Fields("fihDataPagto").Value) = "" Then
            Sql += "NULL)"
        Else
            Sql += CR77Lib.oLib.CR_FormatDataEdit(dset.Fields("fihDataPagto").Value, CR77LibLogin.HSIS.BDClasse, "") & ")"
        End If
        CR77LibLogin.HSIS.BDConexao.Execute(Sql)
        fGravaRateioPrjAtividade = 0
Inclui_TerminaFunc:
        Exit Function
Inclui_Ocorrencia_Err:
        Dim iErro As Int16

        iErro = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Inclusão de Ocorrência")
        Select Case iErro
            Case 4 : Resume
            Case 5 : Resume Next
        End Select
        fGravaRateioPrjAtividade = -1
        Resume Inclui_TerminaFunc
        Resume
    End Function
#End Region
#Region "Seleção de Empresa e Tipos de Folha"
    ''' <summary>
    ''' Sets up the lookup for the clicked button. Index 0 searches projects and index 1 searches
    ''' economic indicators. The result comes back through PL1_Change with the same Indice. Index 1
    ''' sets no alphabetical ordering clause.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        With PL1
            .DBClasse = CR77LibLogin.HSIS.BDClasse
            .DBConexao = CR77LibLogin.HSIS.BDConexao
            .Tipo = CRPLst80.crEnumTipoPickList.cr_enum_pl_simples 'padrao
            .Indice = Index
            Select Case Index
                Case 0
                    .Titulo = "Projetos"
                    .Campo1 = "prjCodProjeto" 'primeiro campo do retorno
                    .Campo2 = "prjDenominacao" 'segundo campo do retorno (opcional)
                    .Sql = "PROJETO" 'tabela da pesquisa
                    .SqlOrdCod = "ORDER BY prjCodProjeto ASC" 'ordem por código
                    .SqlOrdAlfa = "ORDER BY prjDenominacao ASC" 'ordem alfabética
                Case 1
                    .Titulo = "Indic. Econômicos"
                    .Campo1 = "iecCodIndicEconomico" 'primeiro campo do retorno
                    .Campo2 = "iecDenominacao" 'segundo campo do retorno (opcional)
                    .Sql = "INDIC_ECONOMICO" 'tabela da pesquisa
                    .SqlOrdCod = "ORDER BY iecCodIndicEconomico ASC"  'ordem por código
            End Select
            .Ativa()
        End With
    End Sub

    ''' <summary>
    ''' The list is hidden while every item is checked, so it redraws once when it is shown again.
    ''' </summary>
    Private Sub cmdSelEmpTodos_Click() Handles cmdSelEmpTodos.Click
        lstEmpresa.Visible = False
        Dim i As Short
        For i = 0 To lstEmpresa.ListCount - 1
            lstEmpresa.Selected(i) = True
        Next i
        lstEmpresa.Visible = True
    End Sub
    ''' <summary>
    ''' Marks every grid row that has a company in column 0. Blank rows and the empty-result row
    ''' stay unmarked.
    ''' </summary>
    Private Sub CmdSelTodasFolhas_Click() Handles CmdSelTodasFolhas.Click
        Dim l As Short
        For l = 1 To grCot.Rows - 1
            grCot.Row = l
            grCot.Col = 0
            If grCot.Text <> "" Then
                grCot.Col = 3
                grCot.CellPicture = picOk.Picture
            End If
        Next
    End Sub
    ''' <summary>
    ''' Checks every sheet type. The grid is not updated until the next search.
    ''' </summary>
    Private Sub CmdSelTodos_Click() Handles CmdSelTodos.Click
        Dim i As Short
        For i = 0 To lstTpFolha.ListCount - 1
            lstTpFolha.Selected(i) = True
        Next i
    End Sub
#End Region
#Region "CRTbar1_Clicado"
    ''' <summary>
    ''' "SAI" closes the form. "IMPRIME" rebuilds the vt arrays from the marked rows, works out the
    ''' quote factor, builds a selection formula for the active table, and opens the report chosen
    ''' by the mode and opRes.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        Dim sTexto As String = ""
        Dim dCotacao As Double
        Dim i, j, k As Short
        Dim iTpFolha As Short
        On Error GoTo CRTBAR1_Clicado_ERROR

        Select Case button.Key
            Case "SAI"
                VB6Methods.Unload6(Me)
                Exit Sub
            Case "IMPRIME"
                ' The row count is captured before the loops. A blank mark column shows message
                ' 267 and prints nothing.
                k = grCot.Rows - 1
                j = 0
                For i = 1 To k

                    grCot.Row = i

                    grCot.Col = 3
                    If grCot.CellPicture Is picOk.Picture Then
                        j = j + 1
                    End If
                Next
                If j = 0 Then
                    CR77Lib.oErr.CR_Msg(267, vbCritical, "Crítica")
                    Exit Sub
                End If
                ' Same two-pass rebuild as in generation, so printing filters on exactly the rows
                ' now marked, even if they differ from the last generation.
                ReDim vtCodEmpresa(j)
                ReDim vtCodFolha(j)
                ReDim vtDtInicVigencia(j)
                ReDim vtDtFimVigencia(j)
                ReDim vtTpFol(j)
                ReDim vtCaracFolha(j)
                j = 0
                For i = 1 To k
                    grCot.Row = i
                    grCot.Col = 3


                    If grCot.CellPicture Is picOk.Picture Then
                        j = j + 1
                        grCot.Col = 0
                        vtCodEmpresa(j) = grCot.Text
                        grCot.Col = 1
                        ' k is reused here for the dot position. The loop bound was fixed when the
                        ' For began, so the number of rows visited stays the same.
                        k = InStr(grCot.Text, ".")
                        vtCodFolha(j) = VB.Left(grCot.Text, k - 1) & VB.Right(grCot.Text, 2)
                        grCot.Col = 4
                        vtDtInicVigencia(j) = grCot.Text
                        grCot.Col = 5
                        vtDtFimVigencia(j) = grCot.Text
                        grCot.Col = 6
                        iTpFolha = CR77Lib.oModObj.CR_fGetTipoFolha(CR77Lib.P_EmpTpFolha, Trim(vtCodFolha(j)))
                        vtTpFol(j) = iTpFolha
                        vtCaracFolha(j) = CR77Lib.CR_fCaracFolhaNum(grCot.Text, iTpFolha)
                    End If
                    VB6Methods.DoEvents6()
                Next
                If j = 0 Then
                    CR77Lib.oErr.CR_Msg(267, vbCritical, "Crítica")
                    Exit Sub
                End If
                ' The factor stays 1 when no indicator is chosen. With an indicator all four quote
                ' fields are needed. For example, value 4.00, multiplier 10 and divisor 2 give 4 *
                ' 10 / 2 = 20.
                dCotacao = 1
                If Trim(txCodIndic.Text) <> "" Then
                    If Not VB6Methods.IsDate6(txeDataCotac.Text) Or Trim(txValorCotac.Text) = "" Or Trim(txMultiplCotac.Text) = "" Or Trim(txDivisCotac.Text) = "" Then
                        CR77Lib.oErr.CR_Msg(273, vbInformation, "Crítica")
                        cmdCotacao.SetFocus()
                        Exit Sub
                    End If
                    dCotacao = CDbl(txValorCotac.Text) * CDbl(txMultiplCotac.Text) / CDbl(txDivisCotac.Text)
                End If
                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

                ' The report logs on with the stored connection settings. The selection formula is
                ' cleared before a new one is built.
                Report1.LogOnServer(CR77Lib.CR_oRegConexao.FonteDados, CR77Lib.CR_oRegConexao.UserID, CR77Lib.CR_oRegConexao.UserPWD)
                Report1.SelectionFormula = ""
                If CTLib.CT_TipoRateioProjeto = 0 Then

                    ' The formula starts with the company list from vEmpresa, for example
                    ' "{RATEIO_PROJETO.rtpCodEmpresa} In ['001','002']".
                    For j = 1 To VB6ArrayMethods.UBound6(vEmpresa, 1)
                        If j = 1 Then
                            sTexto = "{RATEIO_PROJETO.rtpCodEmpresa} In ['" & vEmpresa(j) & "'"
                        Else
                            sTexto = sTexto & ",'" & vEmpresa(j) & "'"
                        End If
                    Next j
                    sTexto = sTexto & "]"

                    ' Option 0 covers all projects and option 1 limits the report to sProjeto.
                    ' Both also require the sheet-type and rubric company to be the configured one
                    ' or empty.
                    If optOpc(0).Value = True Then
                        sTexto = sTexto & " AND {TIPOFOLHA.tflCodEmpresa} in ['" & CR77Lib.P_EmpTpFolha & "', ''] and {RUBRICA.rubCodEmpresa} in ['" & CR77Lib.P_EmpRubrica & "', '']"

                    ElseIf optOpc(1).Value = True Then
                        sTexto = sTexto & " AND {RATEIO_PROJETO.rtpCodProjeto} = '" & sProjeto & "' and {TIPOFOLHA.tflCodEmpresa} in ['" & CR77Lib.P_EmpTpFolha & "', ''] and {RUBRICA.rubCodEmpresa} in ['" & CR77Lib.P_EmpRubrica & "', '']"

                    End If
                    sTexto = sTexto & " AND {RATEIO_PROJETO.rtpDataCompet} = " & llCompetencia
                    ' Repeats the OR-group of sheets used in generation, in report syntax. The
                    ' dd/mm/yyyy texts become Date(y,m,d) through Year, Month and Day, and type 2
                    ' sheets keep only the characteristic condition.
                    For j = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
                        If j = 1 Then
                            sTexto = sTexto & " AND (({RATEIO_PROJETO.rtpTipoFolhaSecund} = '" & vtCodFolha(j) & "'"
                            If vtTpFol(j) <> 2 Then
                                sTexto = sTexto & " AND {RATEIO_PROJETO.rtpDtInicVigencia} = Date(" & Year(vtDtInicVigencia(j)) & "," & Month(vtDtInicVigencia(j)) & "," & Day(vtDtInicVigencia(j)) & ")"
                                sTexto = sTexto & " AND {RATEIO_PROJETO.rtpDtFimVigencia} = Date(" & Year(vtDtFimVigencia(j)) & "," & Month(vtDtFimVigencia(j)) & "," & Day(vtDtFimVigencia(j)) & ")"
                                sTexto = sTexto & " AND {RATEIO_PROJETO.rtpCaracFolha} = " & CStr(vtCaracFolha(j)) & ")"
                            Else
                                sTexto = sTexto & " AND {RATEIO_PROJETO.rtpCaracFolha} = " & CStr(vtCaracFolha(j)) & ")"
                            End If
                        Else
                            sTexto = sTexto & " OR ({RATEIO_PROJETO.rtpTipoFolhaSecund} = '" & vtCodFolha(j) & "'"
                            If vtTpFol(j) <> 2 Then
                                sTexto = sTexto & " AND {RATEIO_PROJETO.rtpDtInicVigencia} = Date(" & Year(vtDtInicVigencia(j)) & "," & Month(vtDtInicVigencia(j)) & "," & Day(vtDtInicVigencia(j)) & ")"
                                sTexto = sTexto & " AND {RATEIO_PROJETO.rtpDtFimVigencia} = Date(" & Year(vtDtFimVigencia(j)) & "," & Month(vtDtFimVigencia(j)) & "," & Day(vtDtFimVigencia(j)) & ")"
                                sTexto = sTexto & " AND {RATEIO_PROJETO.rtpCaracFolha} = " & CStr(vtCaracFolha(j)) & ")"
                            Else
                                sTexto = sTexto & " AND {RATEIO_PROJETO.rtpCaracFolha} = " & CStr(vtCaracFolha(j)) & ")"
                            End If
                        End If
                    Next

                    ' Closes the outer group opened by the first sheet, as in the SQL built during
                    ' generation.
                    If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
                        sTexto = sTexto & ")"
                    End If
                Else

                    ' Activity mode builds the same formula against RATEIO_PROJETO_ATIV, so the
                    ' filters stay identical between the two tables.
                    For j = 1 To VB6ArrayMethods.UBound6(vEmpresa, 1)
                        If j = 1 Then
                            sTexto = "{RATEIO_PROJETO_ATIV.rtpCodEmpresa} In ['" & vEmpresa(j) & "'"
                        Else
                            sTexto = sTexto & ",'" & vEmpresa(j) & "'"
                        End If
                    Next j
                    sTexto = sTexto & "]"

                    If optOpc(0).Value = True Then
                        sTexto = sTexto & " AND {TIPOFOLHA.tflCodEmpresa} in ['" & CR77Lib.P_EmpTpFolha & "', ''] and {RUBRICA.rubCodEmpresa} in ['" & CR77Lib.P_EmpRubrica & "', '']"

                    ElseIf optOpc(1).Value = True Then
                        sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpCodProjeto} = '" & sProjeto & "' and {TIPOFOLHA.tflCodEmpresa} in ['" & CR77Lib.P_EmpTpFolha & "', ''] and {RUBRICA.rubCodEmpresa} in ['" & CR77Lib.P_EmpRubrica & "', '']"

                    End If
                    sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpDataCompet} = " & llCompetencia
                    For j = 1 To VB6ArrayMethods.UBound6(vtCodFolha, 1)
                        If j = 1 Then
                            sTexto = sTexto & " AND (({RATEIO_PROJETO_ATIV.rtpTipoFolhaSecund} = '" & vtCodFolha(j) & "'"
                            If vtTpFol(j) <> 2 Then
                                sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpDtInicVigencia} = Date(" & Year(vtDtInicVigencia(j)) & "," & Month(vtDtInicVigencia(j)) & "," & Day(vtDtInicVigencia(j)) & ")"
                                sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpDtFimVigencia} = Date(" & Year(vtDtFimVigencia(j)) & "," & Month(vtDtFimVigencia(j)) & "," & Day(vtDtFimVigencia(j)) & ")"
                                sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpCaracFolha} = " & CStr(vtCaracFolha(j)) & ")"
                            Else
                                sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpCaracFolha} = " & CStr(vtCaracFolha(j)) & ")"
                            End If
                        Else
                            sTexto = sTexto & " OR ({RATEIO_PROJETO_ATIV.rtpTipoFolhaSecund} = '" & vtCodFolha(j) & "'"
                            If vtTpFol(j) <> 2 Then
                                sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpDtInicVigencia} = Date(" & Year(vtDtInicVigencia(j)) & "," & Month(vtDtInicVigencia(j)) & "," & Day(vtDtInicVigencia(j)) & ")"
                                sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpDtFimVigencia} = Date(" & Year(vtDtFimVigencia(j)) & "," & Month(vtDtFimVigencia(j)) & "," & Day(vtDtFimVigencia(j)) & ")"
                                sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpCaracFolha} = " & CStr(vtCaracFolha(j)) & ")"
                            Else
                                sTexto = sTexto & " AND {RATEIO_PROJETO_ATIV.rtpCaracFolha} = " & CStr(vtCaracFolha(j)) & ")"
                            End If
                        End If
                    Next

                    If VB6ArrayMethods.UBound6(vtCodFolha, 1) > 0 Then
                        sTexto = sTexto & ")"
                    End If


                End If
                Report1.SelectionFormula = sTexto

                ' The competence and the quote factor reach the report as formulas 1 and 2. The
                ' factor goes through CR_DesformatVlr first.
                Report1.SetFormula("DtCompetAux= '" & llCompetencia & "'", 1)
                Report1.SetFormula("Cotacao= " & CR77Lib.oLib.CR_DesformatVlr(dCotacao), 2)
                ' Four report files are possible: one pair for standard mode and one for activity
                ' mode, with opRes choosing within each pair.
                If CTLib.CT_TipoRateioProjeto = 0 Then
                    If opRes(0).Value = True Then
                        Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrrpem", False, 0)
                    ElseIf opRes(1).Value = True Then
                        Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrrppr", False, 0)
                    End If
                Else
                    If opRes(0).Value = True Then
                        Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrrpea", False, 0)
                    ElseIf opRes(1).Value = True Then
                        Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrrppa", False, 0)
                    End If
                End If

                ' When the report action fails, the report's own error code and message are shown
                ' instead of a generic error.
                If Not Report1.Action(1) Then
                    i = CR77Lib.oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
                End If

        End Select

CRTBAR1_Clicado_ENT:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

CRTBAR1_Clicado_ERROR:
        ' Every error in this handler is shown and then leaves through CRTBAR1_Clicado_ENT, so the
        ' cursor always goes back to default.
        i = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume CRTBAR1_Clicado_ENT
        Resume
    End Sub
#End Region
#Region "Inicialização do Formulário"
    ''' <summary>
    ''' Sets up the form: report preview, toolbar, sheet-type and company lists, and grid layout. It
    ''' adds 1 to CR77Lib.I_ProcGeracaoAtivo, and Form_Unload subtracts 1 again.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load
        CR77Lib.setaHelpContextID(Me)
        Me.Icon = CR77LibView.FMDI.Icon

        Me.Top = 45
        Me.Left = 45

        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR77LibRelats.CR_s77SetRPreviewDim(Report1, "Apropriação por Projeto")

        ' The report tab stays off until a successful search turns it on.
        SSTab1.TabEnabled(3) = False
        ' In activity mode the caption and Label12 get "/Atividade" added, matching the tables and
        ' reports that mode uses.
        If CTLib.CT_TipoRateioProjeto <> 0 Then
            Me.Caption = Me.Caption & "/Atividade"
            Label12.Caption = Label12.Caption & "/Atividade"
        End If
        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0000002")
        ' The sheet types are loaded with their registry pre-checks, and the companies are limited
        ' to the logged user, level and company.
        sCarregaTpFol(lstTpFolha)

        CRObsoletas.CR_sCarregaEmpresasLstBox(lstEmpresa, CR77LibLogin.HSIS.UsrNome, CR77LibLogin.HSIS.UsrNivel, CR77LibLogin.HSIS.CodEmpresa)

        ' Seven columns: company, dotted sheet code, name, mark picture, start date, end date and
        ' characteristic text. Generation and printing read them by these positions.
        grCot.Rows = grCot.Height / 235
        grCot.Cols = 7
        grCot.ColWidth(0) = 750
        grCot.ColWidth(1) = 750
        grCot.ColWidth(2) = 3345
        grCot.ColWidth(3) = 375
        grCot.ColWidth(4) = 1245
        grCot.ColWidth(5) = 1245
        grCot.ColWidth(6) = 895
        grCot.FixedAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(3) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(4) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(5) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(6) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter

        ' Row 0 is the fixed header row. Resetting Rows to 1 elsewhere keeps only this row.
        grCot.Row = 0
        '----------

        grCot.Col = 0
        grCot.Text = "Empresa"
        grCot.Col = 1
        grCot.Text = "Folha"
        grCot.Col = 2
        grCot.Text = "Denominação"
        grCot.Col = 3
        grCot.Text = "?"
        grCot.Col = 4
        grCot.Text = "Inic. Vig."
        grCot.Col = 5
        grCot.Text = "Fim Vig."
        grCot.Col = 6
        grCot.Text = "Carac."

        '-----------------------------------
        CR77Lib.I_ProcGeracaoAtivo = CR77Lib.I_ProcGeracaoAtivo + 1
    End Sub
#End Region
    ''' <summary>
    ''' Errors are ignored here because either recordset may still be Nothing or already closed. The
    ''' counter decrement undoes the increment from Form_Load.
    ''' </summary>
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        On Error Resume Next
        dset.Close()
        dset = Nothing
        dsetprg.Close()
        dsetprg = Nothing
        Sql = ""
        VB6Methods.DoEvents6()

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        CR77Lib.I_ProcGeracaoAtivo = CR77Lib.I_ProcGeracaoAtivo - 1
    End Sub
    ''' <summary>
    ''' Toggles the mark in column 3 of the clicked row, but only when column 0 holds a company.
    ''' This is the same picture object that generation and printing compare against.
    ''' </summary>
    Private Sub grCot_Click() Handles grCot.Click
        grCot.Col = 0
        If grCot.Text <> "" Then
            grCot.Col = 3
            If grCot.CellPicture Is picOk.Picture Then
                grCot.CellPicture = VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
            Else
                grCot.CellPicture = picOk.Picture
            End If
        End If
    End Sub
    ''' <summary>
    ''' Changing a company selection empties the grid, so a new search is needed before any row can
    ''' be marked.
    ''' </summary>
    Private Sub lstEmpresa_Click() Handles lstEmpresa.Click
        grCot.Rows = 1
        grCot.Rows = grCot.Height / 235
    End Sub
    ''' <summary>
    ''' Same reset when the sheet-type selection changes.
    ''' </summary>
    Private Sub lstTpFolha_Click() Handles lstTpFolha.Click
        grCot.Rows = 1
        grCot.Rows = grCot.Height / 235
    End Sub
#Region "Escolhe tipo de emissão"
    ''' <summary>
    ''' Option 0 lets the user pick either report and defaults to opRes(0). Option 1, the
    ''' single-project filter, allows only opRes(1).
    ''' </summary>
    Private Sub optOpc_Click(ByRef Index As Short)
        If Index = 0 Then
            opRes(0).Enabled = True
            opRes(1).Enabled = True
            opRes(0).Value = True
        End If
        If Index = 1 Then
            opRes(0).Enabled = False
            opRes(1).Enabled = True
            opRes(1).Value = True
        End If
    End Sub
#End Region
#Region "Chamada do PickList"
    ''' <summary>
    ''' Indice matches the Index passed in cmdPlst_Click. A false Status clears the related fields
    ''' and turns off what depends on them: the single-project option, or the quote button and quote
    ''' values.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        Select Case Indice
            Case 0
                If Status = False Then
                    sProjeto = ""
                    txNomeProjeto.Text = ""
                    optOpc(1).Enabled = False
                Else
                    sProjeto = PL1.Retorno1
                    txNomeProjeto.Text = PL1.Retorno2
                    optOpc(1).Enabled = True
                End If
            Case 1
                If Not Status Then
                    txCodIndic.Text = ""
                    txNomeIndic.Text = ""
                    cmdCotacao.Enabled = False
                    txeDataCotac.Text = ""
                    txValorCotac.Text = ""
                    txMultiplCotac.Text = ""
                    txDivisCotac.Text = ""
                Else
                    txCodIndic.Text = PL1.Retorno1
                    txNomeIndic.Text = PL1.Retorno2
                    cmdCotacao.Enabled = True
                End If
        End Select

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub
#End Region
#Region "Mudança na Competencia"
    ''' <summary>
    ''' Emptying the competence box turns off generation and the report tab and clears the grid.
    ''' Typing a value does not turn them back on; a new search does.
    ''' </summary>
    Private Sub txeCompet_Change() Handles txeCompet.Change
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) = "" Then
            SSTab1.TabEnabled(3) = False
            cmdGeraRateio.Enabled = False
            With grCot
                .Rows = 1
                .Rows = .Height / 230
            End With
        End If
    End Sub
    Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            ' The competence used elsewhere is taken only here, when the box loses focus. An empty
            ' box sets llCompetencia to 0.
            llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If
    End Sub
#End Region
End Class
