' Button handlers for a search-and-export screen over financial movement headers. The search
' handler rebuilds the grid and fills oMovHeader with the company, competence and the generation
' date and time taken from CbLista. It then rewrites the branch restriction SQL and walks the
' result set with MontaSetComp and LeProximo, adding one grid row per record. The export handler
' copies title codes from the grid into lstTitulos and shows the export frame. iCtrlExp is set to
' 1 while that frame is open, which blocks search and details until the close handler sets it back
' to 0.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports VBLibrary.VB6Objects
Imports VBLibrary
Imports VBLibrary.MSFlexGridLib
Partial Friend Class f77MovimentoFinHeader
	Inherits VBLibrary.VB6Form

    Private Sub CmdBusca_Click() Handles CmdBusca.Click
        'UPGRADE_WARNING: Form evento CmdBusca.Click tem um novo comportamento. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Dim lQtdeReg As Short

        Dim iIndice As Short
        Dim iPasso As Short
        Dim sAuxiliar As String
        Dim bJaEntrou As Boolean
        Dim sSqlTemp As String

        On Error GoTo Erro_Controlado

        ' The search is refused while the export frame is open, because rebuilding the grid would
        ' leave lstTitulos out of step with the rows it was copied from.
        If iCtrlExp = 1 Then
            VB6Methods.MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
            Exit Sub
        End If
        If CbLista.Text = "" Then
            VB6Methods.MsgBox6("PC 3", MsgBoxStyle.Information, "Aviso")

            VB6Methods.MsgBox6("Selecione uma competência da lista", MsgBoxStyle.Information, "Aviso")
            ' Rows is set to Height / 230 so that empty rows fill the visible area; for example, a
            ' Height of 2760 gives 12 rows. This only happens when fewer than 11 rows exist.
            If GridHeader.Rows < 11 Then
                GridHeader.Rows = CInt(GridHeader.Height / 230)
            End If
            Exit Sub
        Else
            ' sMontaGrid runs only when a list entry is chosen, and always before the query, so
            ' any earlier results are replaced.
            sMontaGrid()
        End If

        lQtdeReg = 0

        With oMovHeader
            .ID_EMP_CODIGO_HUMANUS = CR77LibLogin.HSIS.CodEmpresa
            .ID_COMPETENCIA = MskCompet.Text
            ' The chosen CbLista entry is cut by position: the date is its first 10 characters,
            ' position 11 is a separator, and the time is the 8 characters from position 12.
            .ID_DATA_GERACAO = VB.Left(CbLista.Text, 10)
            .ID_HORA_GERACAO = Mid(CbLista.Text, 12, 8)
            sSqlTemp = CR77Lib.CR_GetSqlAplRestricao(CR77LibLogin.HSIS.CodEmpresa, "ID_FILIAL_CODIGO_HUMANUS", "", CR77Lib.oModObj.CR_TipoRestricao)
            If Trim(sSqlTemp) <> "" Then
                ' Only the part of the restriction before the "AND (PESTIPOPESSOA" marker is kept
                ' and rewritten. If the marker is absent, the restriction is passed on unchanged.
                iIndice = InStr(sSqlTemp, "AND (PESTIPOPESSOA")
                If iIndice <> 0 Then
                    sSqlTemp = Mid(sSqlTemp, 1, iIndice - 1)
                    sAuxiliar = ""
                    bJaEntrou = False
                    ' Each run of digits is wrapped as "$[digits]". For example, "X IN (12,3)"
                    ' becomes "X IN ($[12],$[3])": the first digit opens "$[", and the next
                    ' non-digit closes it with "]" before being appended.
                    For iPasso = 1 To VB6Methods.Len6(sSqlTemp)
                        If VB6Methods.IsNumeric6(Mid(sSqlTemp, iPasso, 1)) Then
                            If bJaEntrou = False Then
                                bJaEntrou = True
                                sAuxiliar = sAuxiliar + "$[" + Mid(sSqlTemp, iPasso, 1)
                            Else
                                sAuxiliar = sAuxiliar + Mid(sSqlTemp, iPasso, 1)
                            End If
                        Else
                            If bJaEntrou = False Then
                                sAuxiliar = sAuxiliar + Mid(sSqlTemp, iPasso, 1)
                            Else
                                sAuxiliar = sAuxiliar + "]" + Mid(sSqlTemp, iPasso, 1)
                                bJaEntrou = False
                            End If
                        End If
                    Next iPasso
                    sSqlTemp = sAuxiliar
                End If
            End If
            ' The reshaped restriction goes to the query object. After MontaSetComp, a Retorno of
            ' 0 means a record is current, and any other value means nothing was found.
            .SqlComplementar = sSqlTemp
            .MontaSetComp()
            If .Retorno <> 0 Then
                If GridHeader.Rows < 11 Then
                    GridHeader.Rows = CInt(GridHeader.Height / 230)
                End If
            Else
                'STR0241: Complemento do Header
                GridHeader.ColAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(3) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(4) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(5) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(6) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(7) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(8) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(9) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(10) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(11) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(12) = AlignmentSettings.flexAlignRightCenter
                GridHeader.ColAlignment(13) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(14) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(15) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(16) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(17) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(18) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(19) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(20) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(21) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(22) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(23) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(24) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(25) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(26) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(27) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(28) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(29) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(30) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(31) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(32) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(33) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(34) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(35) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(36) = AlignmentSettings.flexAlignCenterBottom
                GridHeader.ColAlignment(37) = AlignmentSettings.flexAlignLeftBottom
                GridHeader.ColAlignment(38) = AlignmentSettings.flexAlignLeftBottom
                ' LeProximo advances the record set and updates Retorno, so the loop ends at the
                ' first non-zero Retorno. lQtdeReg is a Short, so more than 32,767 rows would
                ' overflow it and go to the error handler.
                Do While .Retorno = 0
                    lQtdeReg = lQtdeReg + 1
                    ' Each row is one tab-separated string appended at the end (-1). Its field
                    ' order must match the alignments above and the columns the export reads: 2 is
                    ' the title, 13 is the company code and 16 is the branch code. The amount is
                    ' formatted as "#,###.00". Three description columns are looked up through
                    ' CR_f77GetDescrFinanc by table name.
                    GridHeader.AddItem(.ID_DATA_GERACAO & " " & ControlChars.Tab & .ID_HORA_GERACAO & ControlChars.Tab & .ID_TITULO & ControlChars.Tab & .ID_SERIE & ControlChars.Tab & .ID_ESPECIE_PAGAMENTO & ControlChars.Tab & .ID_ESPECIE_PAGAMENTO_DENOM & ControlChars.Tab & .ID_EMP_CODIGO_HUMANUS & ControlChars.Tab & .ID_EMP_RAZAO_SOC_HUMANUS & ControlChars.Tab & .ID_FILIAL_CODIGO_HUMANUS & ControlChars.Tab & .ID_FILIAL_DENOMINACAO_HUMANUS & ControlChars.Tab & .ID_DATA_EMISSAO & ControlChars.Tab & .ID_DATA_VENCIMENTO & ControlChars.Tab & VB6Methods.Format6(.ID_VALOR_TOTAL_TITULO, "#,###.00", 0, 0) & ControlChars.Tab & .ID_EMP_COD_FIN_CONTABIL & ControlChars.Tab & .ID_EMP_RAZAO_SOC_FIN_CONT & ControlChars.Tab & .ID_EMP_SUP_FIN_CONTABIL & ControlChars.Tab & .ID_FILIAL_COD_FIN_CONTABIL & ControlChars.Tab & .ID_FILIAL_SUP_FIN_CONTABIL & ControlChars.Tab & .ID_COMPETENCIA & ControlChars.Tab & .ID_SIGLA_AREA & ControlChars.Tab & CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & ControlChars.Tab & .ID_SIGLA_PAGAMENTO & ControlChars.Tab & CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO) & ControlChars.Tab & .ID_CALENDARIO & ControlChars.Tab & .ID_CALENDARIO_DENOMINACAO & ControlChars.Tab & .ID_FLOUT & ControlChars.Tab & .ID_FLOUT_SINAL & ControlChars.Tab & .ID_FLOUT_A_P & ControlChars.Tab & .ID_NATUREZA_DESPESA & ControlChars.Tab & .ID_NATUREZA_DESPESA_DENOM & ControlChars.Tab & .ID_INVOICE & ControlChars.Tab & .ID_PATR_AFETACAO_CODIGO & ControlChars.Tab & .ID_STATUS_TITULO & ControlChars.Tab & CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", .ID_STATUS_TITULO) & ControlChars.Tab & .ID_TEXTO_ERRO & ControlChars.Tab & .ID_DATA_SYSTEM & ControlChars.Tab & .ID_ANEXO_SIM_NAO_DOC & ControlChars.Tab & .ID_SQPROCESSO & ControlChars.Tab & .ID_SQREGISTRO, -1)
                    .LeProximo()
                Loop
                ' When the results are short, the grid is padded back up to a full visible page of
                ' rows, the same way as on the empty path.
                If lQtdeReg < 11 And GridHeader.Rows < CInt(GridHeader.Height / 230) Then
                    GridHeader.Rows = CInt(GridHeader.Height / 230)
                End If
                ' Export is enabled only when at least one record was added, so an empty search
                ' disables it.
                If lQtdeReg > 0 Then
                    cmdExportacao.Enabled = True
                Else
                    cmdExportacao.Enabled = False
                End If
            End If
        End With

Resume_Block:
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub
' Errors are shown to the user, then execution resumes at Resume_Block so the mouse pointer is
' still reset.
Erro_Controlado:
        X = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "CmdBusca_Click", 0)
        Resume Resume_Block
    End Sub

    ''' <summary>
    ''' The mapping form is shown modeless (0), and only then is it told which table to edit.
    ''' </summary>
    Private Sub cmdDePara_Click() Handles cmdDePara.Click
        frmCadDePara.Show(0, Nothing)
        frmCadDePara.sSetaTabela("FIN_ESPECIE_PAGTO")
    End Sub

    ''' <summary>
    ''' Only clears the selection; the list items themselves stay.
    ''' </summary>
    Private Sub cmdDesmFilTodos_Click() Handles cmdDesmFilTodos.Click
        Dim I As Short

        For I = 0 To lstTitulos.ListCount - 1
            lstTitulos.Selected(I) = False
        Next

    End Sub

    ''' <summary>
    ''' The details form is opened modal (1), but not while the export frame is open.
    ''' </summary>
    Private Sub CmdDetalhes_Click() Handles CmdDetalhes.Click
        If iCtrlExp = 1 Then
            VB6Methods.MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
            Exit Sub
        End If
        f77MovimentoFinDet.Show(1, Nothing)
    End Sub

    Private Sub cmdExportacao_Click() Handles cmdExportacao.Click
        Dim I As Short
        Dim sCodTitulo As String
        Dim sEmpCodFinanceiro As String
        Dim sFilialCodFin As String

        On Error GoTo Erro_Controlado

        sCodTitulo = ""
        sEmpCodFinanceiro = ""
        sFilialCodFin = ""

        ' The grid is locked and iCtrlExp is set to 1 before the list is built, so the user cannot
        ' search or open details while exporting.
        GridHeader.Enabled = False
        iCtrlExp = 1
        frExportacao.Visible = True
        lstTitulos.Clear()
        ' Row 0 is the header and is skipped. Padding rows, whose title column is empty, are
        ' skipped by the test below.
        For I = 1 To GridHeader.Rows - 1
            ' Setting Row and Col moves the grid's current cell, which is how Text is read. After
            ' the loop, the current cell is left on the last row that was read.
            GridHeader.Row = I
            GridHeader.Col = 2
            If GridHeader.Text <> "" Then
                ' Titles are padded to 15 characters so the list lines up; for example, "ABC"
                ' becomes "ABC" followed by 12 spaces. Longer titles are kept whole after
                ' trimming. Each item reads as title, " - ", company code, "-", branch code.
                If VB6Methods.Len6(Trim(GridHeader.Text)) > 15 Then
                    sCodTitulo = Trim(GridHeader.Text)
                Else
                    sCodTitulo = VB.Left(GridHeader.Text + Space(15), 15)
                End If
                GridHeader.Col = 13
                sEmpCodFinanceiro = GridHeader.Text
                GridHeader.Col = 16
                sFilialCodFin = GridHeader.Text
                lstTitulos.AddItem(sCodTitulo & " - " & sEmpCodFinanceiro & "-" & sFilialCodFin, -1)
            End If

        Next I

Resume_Block:
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub
Erro_Controlado:
        X = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Exportação Movimento Financeiro")
        Resume Resume_Block
    End Sub

    ''' <summary>
    ''' Undoes the export handler's setup: it hides the frame, unlocks the grid and sets iCtrlExp
    ''' back to 0, which allows searching again.
    ''' </summary>
    Private Sub cmdFechaExportacao_Click() Handles cmdFechaExportacao.Click
        frExportacao.Visible = False
        Me.GridHeader.Enabled = True
        iCtrlExp = 0
    End Sub
End Class
