Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class f77GeraIntegracaoCPagar
	Inherits VBLibrary.VB6Form
	
	Dim dsetEP As ADODB.Recordset
	Dim dsettrb As ADODB.Recordset
    Dim llCompetencia As Integer
    Dim llCompetenciaF As Integer
    Dim vtCodFolha() As String
    Dim vtCompetencia() As Integer
    Dim vtDtInicVigencia() As Object
    Dim vtDtFimVigencia() As Object
    Dim vtTpFol() As Short
    Dim vtCaracFolha() As Short
    'Solicita os dados para integracao
    Dim dtInicio, dtFim As Object
    Dim iFilialPsq As Short 'Para pesquisar os codigos e numeros internos
    Dim sTipoSalario As Object
    Dim sCodRecebimento As Object
    Dim sTipoPessoa As Object
    Dim sCodMaoObra As Object
    Dim sCodTime As Object

    Dim vrTpPlanoUtl As Object
    Dim vtCodEspecia() As String

    Dim iPlanoPermanete As Short
    ''' <summary>
    ''' Set by sBuscaFolhas from the last sheet it lists.
    ''' </summary>
    Dim FolhaAberta As Boolean
    Dim datai As Object
    Dim dataf As Object
    Dim DataChave As Date
    'Parametros para controle de execução do pcalc-----------------------INICIO
    Dim vtCodEspecieProc() As String
    '---------------------------------------------------------------------FIM

    Dim NroSeqTitulo As Integer
    Dim NroSeqTituloOriginal As Integer

    ''' <summary>
    ''' Filled by fSelFilial from index 1. Index 0 is not a branch.
    ''' </summary>
    Dim vFilial() As Short
    Dim vEmpresa() As String

    Private components As System.ComponentModel.IContainer
    Public opRegAlvo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)

    Private Function fGetDescrHist(ByVal pCodHist As String) As String
        Dim sSql As String
        Dim PrdHist As ADODB.Recordset
        Dim cmdHist As ADODB.Command
        On Error GoTo Erro

        sSql = ""
        sSql = "SELECT * FROM HISTORICO_CONTABIL " & _
                "WHERE hisCodEmpresa = ? " & _
                              "and hisCodHistorico = ?"
        cmdHist = New ADODB.Command
        cmdHist.ActiveConnection = HSIS.BDConexao
        cmdHist.CommandText = sSql
        cmdHist.Parameters.Append(cmdHist.CreateParameter("pEmpresa", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, P_EmpPlnContbl))
        cmdHist.Parameters.Append(cmdHist.CreateParameter("pHistorico", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, pCodHist))
        PrdHist = cmdHist.Execute()

        ' An unknown history code, or any error, yields an empty description rather than stopping
        ' the caller.
        If PrdHist.EOF Then
            fGetDescrHist = ""
        Else
            ' Appends the competence as MM/YYYY, so lsDtCompet "202403" gives "<description>
            ' 03/2024". lsDtCompet must start with the year and end with the month.
            fGetDescrHist = PrdHist.Fields("hisDenominacao").Value & "  " & _
                                       VB.Right(lsDtCompet, 2) & _
                                       "/" & VB.Left(lsDtCompet, 4)
        End If

Sair:
        ' PrdHist is still Nothing when the error came before Execute, so the close is guarded.
        If Not PrdHist Is Nothing Then
            PrdHist.Close()
        End If
        PrdHist = Nothing
        sSql = ""
        Exit Function
Erro:
        fGetDescrHist = ""
        Resume Sair
    End Function

    Private Function fSelFilial()
        Dim i, j As Short

        i = 0
        ' Index 0 is kept as an unused slot and selected branches start at index 1, so with no
        ' selection vFilial has the single element 0.
        ReDim Preserve vFilial(i)
        If lstFilial.SelCount > 0 Then
            For j = 0 To lstFilial.ListCount - 1
                If lstFilial.Selected(j) = True Then
                    i = i + 1
                    ReDim Preserve vFilial(i)
                    ' Each list item must read "code-name". The number before the first "-" is
                    ' taken, so "12-Matriz" gives 12.
                    vFilial(i) = CShort(Mid(lstFilial.List(j), 1, InStr(lstFilial.List(j), "-") - 1))
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Codes must be two-digit, zero-padded text: "1" does not match "01". Any unknown code returns
    ''' an empty string.
    ''' </summary>
    Private Function fGetNomeUltSit(ByVal pCodUltSit As String) As Object
        fGetNomeUltSit = ""
        Select Case pCodUltSit
            Case "01"
                fGetNomeUltSit = "Ativo"
            Case "02"
                fGetNomeUltSit = "Férias"
            Case "03"
                fGetNomeUltSit = "Demitido"
            Case "04"
                fGetNomeUltSit = "Afast. Serv. Militar"
            Case "05"
                fGetNomeUltSit = "Afast. Aux. Doença"
            Case "06"
                fGetNomeUltSit = "Afast. Acid. Trabalho"
            Case "07"
                fGetNomeUltSit = "Afast. Aux. Maternidade"
            Case "08"
                fGetNomeUltSit = "Afast. Licença s/Remuneração"
            Case "09"
                fGetNomeUltSit = "Afast. Licença c/Remuneração"
            Case "10"
                fGetNomeUltSit = "Atestado Médico"
            Case "11"
                fGetNomeUltSit = "Atest. Médico Ac. Trabalho"
            Case "12"
                fGetNomeUltSit = "Licença Remunerada Férias"
            Case Else
                fGetNomeUltSit = ""
        End Select
    End Function

    Private Sub sBuscaFolhas()
        Dim vTpFol As Short
        Dim CPMax As Integer
        Dim j As Short
        Dim iLinhaSelecionada As Short
        Dim jCompetInicial As Integer
        Dim jCompetFinal As Integer

        On Error GoTo TrataErro

        FolhaAberta = False

        If oLib.CR_fValidaCompetencia(Me.txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crInvalida Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            Me.txeCompet.SetFocus()
            Exit Sub
        End If

        If oLib.CR_fValidaCompetencia(Me.txeCompetF.FormattedText) = CRLib80.crEnumValCompetencia.crInvalida Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            Me.txeCompetF.SetFocus()
            Exit Sub
        End If

        ' Builds YYYYMM from the "yyyy/mm" field text, so "2024/03" gives 202403. Both fields were
        ' validated above, so Val receives digits only.
        jCompetInicial = Val(Mid(Me.txeCompet.FormattedText, 1, 4) & Mid(Me.txeCompet.FormattedText, 6, 2))
        jCompetFinal = Val(Mid(Me.txeCompetF.FormattedText, 1, 4) & Mid(Me.txeCompetF.FormattedText, 6, 2))

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        grCot.Rows = 1
        ' Setting Rows to 1 first drops the previous result. The grid is then sized to fill its
        ' visible height at 235 height units per row.
        grCot.Rows = Me.grCot.Height / 235

        CPMax = grEspPg.Rows - 1
        j = 0
        For iLinhaSelecionada = 1 To CPMax
            grEspPg.Row = iLinhaSelecionada
            grEspPg.Col = 2
            ' Selection is the column 2 picture being the same object as picOk.Picture, so a row
            ' counts only if its picture was assigned from picOk.
            If grEspPg.CellPicture Is Me.picOk.Picture Then
                j = j + 1
            End If
        Next iLinhaSelecionada

        ' The first pass only counts checked rows so the array can be sized once. Index 0 stays
        ' unused and codes fill from 1, so j ends equal to the number of checked types.
        ReDim vtCodEspecie(j)
        j = 0
        For iLinhaSelecionada = 1 To CPMax
            grEspPg.Row = iLinhaSelecionada
            grEspPg.Col = 2
            If grEspPg.CellPicture Is Me.picOk.Picture Then
                j = j + 1
                grEspPg.Col = 0
                vtCodEspecie(j) = grEspPg.Text
            End If
        Next iLinhaSelecionada

        ' With no payment type checked, the sheet query is skipped and the grid stays cleared,
        ' without the empty-table marker.
        If (j = 0) Then
            GoTo Sair
        End If

        With oParCalc
            .CodEmpresa = HSIS.CodEmpresa
            ' This takes the form's llCompetencia, not the start month parsed above; the range
            ' itself comes from CompetInicial and CompetFinal.
            .DataCompetencia = llCompetencia
            .ValidFolha = 0 '1 - usuario da estacao   0 - todas as folhas
            .CompetInicial = jCompetInicial
            .CompetFinal = jCompetFinal
            .IntervCompet = 1 'Gera mes a mes
            .MontaSet()
        End With

        iLinhaSelecionada = 1
        While oParCalc.Retorno = 0

            ' Sheets not linked to the company are skipped and use no grid row.
            If fVerifVincFolha(oParCalc.CodFolha) = 0 Then 'Verifica se a folha esta vinculada a empresa

                grCot.Row = iLinhaSelecionada
                grCot.Col = 0
                grCot.ColAlignment(0) = 5 'contabil
                ' The literal dot splits the code into two-digit groups, so 102 shows as 01.02.
                grCot.Text = VB6Methods.Format6(oParCalc.CodFolha, "0#\.0#", 0, 0)

                grCot.Col = 1
                grCot.Text = oModObj.CR_fGetNomeFolha(P_EmpTpFolha, oParCalc.CodFolha)
                vTpFol = oModObj.CR_fGetTipoFolha(P_EmpTpFolha, oParCalc.CodFolha)

                grCot.Col = 2
                grCot.ColAlignment(2) = 2
                grCot.CellPicture = Me.picOk.Picture

                grCot.Col = 3
                grCot.ColAlignment(3) = 4
                ' Shows YYYYMM as year/month, so 202403 shows as 2024/03.
                grCot.Text = VB6Methods.Format6(oParCalc.DataCompetencia, "000#\/0#", 0, 0)

                grCot.Col = 4
                grCot.ColAlignment(4) = 5 'contabil
                grCot.Text = VB6Methods.Format6(oParCalc.DtInicVigencia, "dd/mm/yyyy", 0, 0)

                grCot.Col = 5
                grCot.ColAlignment(5) = 5 'contabil
                grCot.Text = VB6Methods.Format6(oParCalc.DtFimVigencia, "dd/mm/yyyy", 0, 0)

                grCot.Col = 6
                grCot.ColAlignment(6) = 5 'contabil
                grCot.Text = CR_fCaracFolhaLit(oParCalc.CaracFolha, vTpFol)

                'Indica que possui em aberto o mes requerido
                If VB.Left(oParCalc.Reserva, 1) = "1" Then
                    FolhaAberta = False
                Else
                    FolhaAberta = True
                End If

                iLinhaSelecionada = iLinhaSelecionada + 1

                ' The grid grows by one row whenever the next row to write would be past the end,
                ' so long lists are never cut off.
                If iLinhaSelecionada > grCot.Rows - 1 Then
                    grCot.Rows = iLinhaSelecionada + 1
                End If
            End If

            oParCalc.LeProximo()
        End While

        ' Row 1 still being the next free row means no sheet was listed.
        If iLinhaSelecionada = 1 Then
            grCot.Row = 1
            grCot.Col = 1
            grCot.Text = "<tabela vazia>"
        End If

Sair:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
TrataErro:
        oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Busca Folhas")
        Resume Sair
        Resume
    End Sub

    Private Sub sMostraGrid()
        Dim i As Short
        Dim vRetorno As Short
        On Error GoTo TrataErro

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        'Cabecalho
        Call sMontaCabec()

        With oEspPag
            ' Payment types are always read for company "000", and only those whose chart of
            ' accounts equals vrTpPlano are shown.
            .CodEmpresa = "000"
            .TotalSet = True
            .EspHabilitado = True
            .MontaSet()
        End With

        ' When the set cannot be built, the grid keeps just the headers and the 20 blank rows.
        If oEspPag.Retorno <> 0 Then
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If

        i = 1 'Linha do grid
        While oEspPag.Retorno = 0
            If oEspPag.CodPlanoContas = vrTpPlano Then
                grEspPg.Row = i
                grEspPg.Col = 0
                grEspPg.CellAlignment = 5
                grEspPg.Text = oEspPag.CodEspecie

                grEspPg.Col = 1
                grEspPg.CellAlignment = 2
                grEspPg.Text = oEspPag.Denominacao

                grEspPg.Col = 2
                grEspPg.CellAlignment = 5
                ' Every type starts with an empty picture, so none is selected until picOk's
                ' picture is put into column 2.
                grEspPg.CellPicture = VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)

                i = i + 1
                If i > grEspPg.Rows - 1 Then
                    grEspPg.Rows = i + 1
                End If
            End If

            oEspPag.LeProximo()
        End While

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
TrataErro:
        vRetorno = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Mostra Grid")
        ' Return code 5 continues at the statement after the failing one. Any other code abandons
        ' the fill, leaving the grid partly filled.
        If vRetorno = 5 Then
            Resume Next
        End If
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub sMontaCabec()

        grEspPg.Clear()
        ' Shrinking to 1 row before setting 20 clears old data rows. The 20 blank rows are grown
        ' later by sMostraGrid when needed.
        grEspPg.Rows = 1
        grEspPg.Cols = 3
        grEspPg.Rows = 20

        grEspPg.FixedAlignment(0) = &H4 'Centro
        grEspPg.FixedAlignment(1) = &H4 'centro
        grEspPg.FixedAlignment(2) = &H4 'centro

        grEspPg.ColWidth(0) = 1200
        grEspPg.ColWidth(1) = 5800
        grEspPg.ColWidth(2) = 400

        grEspPg.Row = 0
        grEspPg.Col = 0
        grEspPg.Text = "Código"

        grEspPg.Col = 1
        grEspPg.Text = "Espécie de Pagamento"

        grEspPg.Col = 2
        grEspPg.Text = "?"
    End Sub
End Class
