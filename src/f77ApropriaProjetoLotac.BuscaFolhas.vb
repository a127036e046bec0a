' Lists payroll calculation parameter sets for the chosen companies, payroll types and competence
' period in the grid grCot, then hands one checked grid row to a summary apportionment report.
' Company codes and type codes picked in two list boxes go into the module arrays vEmpresa and
' vTpFolha, each filled from index 1. Column 3 of the grid acts as a check column: a row counts as
' checked only when its CellPicture is the same object as picOk.Picture, and the unmark button
' clears it. The resume button reads the codes back out of the grid text, so its parsing must
' match the formats written here.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class f77ApropriaProjetoLotac
	Inherits VBLibrary.VB6Form


    ''' <summary>
    ''' Fills grcot with one row per parameter set whose payroll code matches a selected type, then
    ''' enables the rateio and resume buttons and tab 3. Errors go to CR_TrataErros: a return of 5
    ''' resumes at the next statement, and any other value jumps to GoTo_SetaGrid to reset the
    ''' cursor.
    ''' </summary>
    Private Sub cmdBuscaFolhas_Click() Handles cmdBuscaFolhas.Click
        On Error GoTo Trata_Erro

        Dim p0005ParamCalculo As New o77ParametroCalculo
        With p0005ParamCalculo
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        Dim i As Short
        Dim o As Short
        Dim s As Short
        Dim x As Short
        Dim y As Short
        Dim ac As Short

        ' An invalid competence stops the search before any list is read and sends focus back to
        ' the competence field on tab 2.
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompet.FormattedText) =
                CRLib80.crEnumValCompetencia.creValCompetInvalida Then
            i = CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 2
            txeCompet.SetFocus()
            Exit Sub
        End If

        'Captura as empresas selecionadas
        x = 0
        ' Index 0 is kept but never filled, so x ends equal to the number of selected companies.
        ReDim Preserve vEmpresa(x)
        For s = 0 To CType(lstEmpresa.ListCount - 1, Short)
            If lstEmpresa.Selected(s) Then
                x = x + 1
                ReDim Preserve vEmpresa(x)
                ' Keeps the text before the first "-", trimmed. An item with no "-" gives InStr 0
                ' and a Mid length of -1, which raises an error handled by Trata_Erro.
                vEmpresa(x) = VB.Trim(Mid(lstEmpresa.List(s), 1, InStr(lstEmpresa.List(s), "-") - 1))
            End If
        Next s

        If x = 0 Then
            MsgBox("Selecione pelo menos uma empresa!", MsgBoxStyle.Exclamation, "Crítica")
            SSTab1.Tab = 0
            Exit Sub
        End If

        'Captura os tipos de folha selecionados
        x = 0
        ReDim Preserve vTpFolha(x)
        For s = 0 To CType(lstTpFolha.ListCount - 1, Short)
            If lstTpFolha.Selected(s) Then
                x = x + 1
                ReDim Preserve vTpFolha(x)
                ' Joins characters 1-2 and 4-5, so an item starting "01.02" becomes "0102", the
                ' form compared with CodFolha below.
                vTpFolha(x) = Mid(lstTpFolha.List(s), 1, 2) & Mid(lstTpFolha.List(s), 4, 2)
            End If
        Next s

        If x = 0 Then
            MsgBox("Selecione pelo menos um tipo de folha!", MsgBoxStyle.Exclamation, "Crítica")
            SSTab1.Tab = 1
            Exit Sub
        End If

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        With grCot
            .Rows = 1
            ' Setting Rows to 1 first drops old rows. The new count scales with the form height
            ' and grows below as needed.
            .Rows = Me.Height / 235
        End With

        ' s is the next grid row to write, and it stays 0 until the first match.
        s = 0
        For y = 1 To CType(UBound(vEmpresa), Short)
            For ac = 1 To CType(UBound(vTpFolha), Short)

                With p0005ParamCalculo
                    .CodEmpresa = vEmpresa(y)
                    .DataCompetencia = llCompetencia
                    .ValidFolha = 0
                    ' MontaSet opens the sets for this company and competence. The loop reads them
                    ' until Retorno is nonzero, so each type pass reads them all again.
                    .MontaSet()

                    'Buscando todos os parâmetros de cálculo de uma competência
                    Do While .Retorno = 0
                        ' Only sets whose payroll code equals the current selected type are shown.
                        If .CodFolha = vTpFolha(ac) Then
                            If s = 0 Then
                                s = 1
                            End If
                            grCot.Row = s
                            grCot.Col = 0
                            grCot.ColAlignment(0) = 5
                            grCot.Text = .CodEmpresa

                            grCot.Col = 1
                            grCot.ColAlignment(1) = 5
                            ' Turns "0102" into "01.02". cmdFolhaResumo_Click rebuilds "0102" from
                            ' the text before the dot plus the last two characters.
                            grCot.Text = VBLibrary.VB6Methods.Format6(.CodFolha, "0#\.0#", 0, 0)

                            grCot.Col = 2
                            grCot.Text = CR77Lib.oModObj.CR_fGetNomeFolha(CR77Lib.P_EmpTpFolha, .CodFolha)

                            o = CR77Lib.oModObj.CR_fGetTipoFolha(CR77Lib.P_EmpTpFolha, .CodFolha)

                            grCot.Col = 3
                            grCot.ColAlignment(3) = 5
                            ' Column 3 starts blank and later holds the picOk check picture.
                            grCot.Text = ""
                            grCot.Col = 4
                            grCot.ColAlignment(4) = 5
                            grCot.Text = VBLibrary.VB6Methods.Format6(.DtInicVigencia, "dd/mm/yyyy", 0, 0)

                            grCot.Col = 5
                            grCot.ColAlignment(5) = 5
                            grCot.Text = VBLibrary.VB6Methods.Format6(.DtFimVigencia, "dd/mm/yyyy", 0, 0)

                            grCot.Col = 6
                            grCot.ColAlignment(6) = 5
                            grCot.Text = CR77Lib.CR_fCaracFolhaLit(.CaracFolha, o)

                            s = s + 1
                            ' Adds a row once the writes reach the last existing row, so a free
                            ' row always follows the data.
                            If s > grCot.Rows - 1 Then
                                grCot.Rows = s + 1
                            End If
                        End If
                        .LeProximo()
                    Loop
                End With

            Next ac
        Next y

        ' s stays at 0 or 1 only when nothing matched, and then the first row shows the
        ' empty-table text instead.
        If s <= 1 Then
            grCot.Row = 1
            grCot.Col = 1
            grCot.Text = ("<tabela vazia>")
        End If

        grCot.Enabled = True
        cmdGeraRateio.Enabled = True
        cmdFolhaResumo.Enabled = True
        SSTab1.TabEnabled(3) = True
        CRTBAR1.CR_SetBarra("0000001")

        'Seta a 1ª linha da grid
GoTo_SetaGrid:

        ' Both the normal and error paths pass here, so the cursor is always restored.
        grCot.Row = 1
        grCot.Col = 0

        'Destroi os parâmetros de cálculo
        p0005ParamCalculo = Nothing

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub
Trata_Erro:
        i = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Busca Folhas")
        ' A return value of 5 retries at the next statement, and any other value ends the search
        ' through GoTo_SetaGrid.
        If i = 5 Then
            Resume Next
        Else
            Resume GoTo_SetaGrid
        End If
    End Sub


    ''' <summary>
    ''' Passes the indicator code and name to the quotation form through CTLib fields, then reads
    ''' its results back from F_ variables after the modal form closes.
    ''' </summary>
    Private Sub cmdCotacao_Click() Handles cmdCotacao.Click
        CTLib.F_ratCodIndic = txCodIndic.Text
        CTLib.F_ratNomeIndic = txNomeIndic.Text

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        Call f77Cotacao.Show(1, Nothing)

        ' An empty F_DataCotacao means no quotation was picked, so all four fields are cleared.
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
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub


    Private Sub cmdDesmEmpTodos_Click() Handles cmdDesmEmpTodos.Click
        Dim s As Short

        For s = 0 To CType(lstEmpresa.ListCount - 1, Short)
            lstEmpresa.Selected(s) = False
        Next s
    End Sub
    ''' <summary>
    ''' Unmarks every data row by clearing the picture in column 3. Rows with a blank company cell
    ''' are skipped, which includes the spare row and the empty-table row.
    ''' </summary>
    Private Sub CmdDesTodasFolhas_Click() Handles CmdDesTodasFolhas.Click
        Dim s As Short

        'Desmarca todas as linhas das folhas
        For s = 1 To grCot.Rows - 1
            grCot.Row = s
            grCot.Col = 0
            If grCot.Text <> "" Then
                grCot.Col = 3
                grCot.CellPicture = VBLibrary.VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
        Next s
    End Sub


    Private Sub CmdDesTodos_Click() Handles cmdDesTodos.Click
        Dim s As Short

        For s = 0 To CType(lstTpFolha.ListCount - 1, Short)
            lstTpFolha.Selected(s) = False
        Next s
    End Sub

    ''' <summary>
    ''' Requires exactly one checked row. The first pass counts checked rows to size the arrays, and
    ''' the second fills them and sets the RT_ globals read by the report form.
    ''' </summary>
    Private Sub cmdFolhaResumo_Click() Handles cmdFolhaResumo.Click
        On Error GoTo Trata_Erro

        Dim i As Short
        Dim x As Short
        Dim y As Short
        Dim s As Short

        y = 0

        'Armazena os items selecionados da GRID de Cotacao
        For i = 1 To grCot.Rows - 1
            grCot.Row = i
            grCot.Col = 3
            'Se estiver marcado
            If grCot.CellPicture Is picOk.Picture Then
                y = y + 1
            End If
        Next i

        ' ReDim without Preserve empties all six arrays. They use indexes 1 to y.
        ReDim vtCodEmpresa(y)
        ReDim vtCodFolha(y)
        ReDim vtDtInicVigencia(y)
        ReDim vtDtFimVigencia(y)
        ReDim vtTpFol(y)
        ReDim vtCaracFolha(y)

        y = 0

        For i = 1 To grCot.Rows - 1
            grCot.Row = i
            grCot.Col = 3
            'Se estiver marcado
            If grCot.CellPicture Is picOk.Picture Then
                y = y + 1
                'Empresa
                grCot.Col = 0
                vtCodEmpresa(y) = grCot.Text
                'Folha
                grCot.Col = 1
                x = InStr(grCot.Text, ".")
                ' Rebuilds the raw code, for example "01.02" becomes "0102".
                vtCodFolha(y) = VB.Left(grCot.Text, x - 1) & VB.Right(grCot.Text, 2)
                'Data inicio da vigência
                grCot.Col = 4
                vtDtInicVigencia(y) = grCot.Text
                'Data fim da vigencia
                grCot.Col = 5
                vtDtFimVigencia(y) = grCot.Text

                grCot.Col = 6
                s = CR77Lib.oModObj.CR_fGetTipoFolha(CR77Lib.P_EmpTpFolha, VB.Trim(vtCodFolha(y)))
                vtTpFol(y) = s
                ' Converts the column 6 label back to its numeric value using the payroll type s.
                vtCaracFolha(y) = CR77Lib.CR_fCaracFolhaNum(grCot.Text, s)

                'Atribuicoes para Variaveis do Rateio
                RT_sCodEmpresa = vtCodEmpresa(y)
                ' These globals are set before the count check, so with several checked rows they
                ' hold the values of the last one.
                RT_lCompetencia = llCompetencia
                RT_sTpFolha = vtCodFolha(y)
                RT_dDtIniVig = vtDtInicVigencia(y)
                RT_dDtFimVig = vtDtFimVigencia(y)
                RT_iFolhaComplem = vtCaracFolha(y)
                RT_iTipoFlCalc = vtTpFol(y)
                RT_sNomeFolha = CR77Lib.oModObj.CR_fGetNomeFolha(CR77Lib.P_EmpTpFolha, RT_sTpFolha)
            End If
        Next i

        ' More than one checked row shows message 272, and none shows message 267; the report
        ' opens only with exactly one.
        If y > 1 Then
            y = CR77Lib.oErr.CR_Msg(272, vbCritical, "Crítica")
            Exit Sub
        End If

        If y = 0 Then
            y = CR77Lib.oErr.CR_Msg(267, vbCritical, "Crítica")
            Exit Sub
        End If

        Call f77RateioProjPagResumoNvImp.ShowDialog()

GoTo_SetaGrid:
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

Trata_Erro:
        ' Shows the error, then resumes at GoTo_SetaGrid to restore the default cursor.
        y = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Folha de Pagamento/Resumo - Rateio", 0)
        Resume GoTo_SetaGrid
    End Sub

End Class
