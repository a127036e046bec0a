' Sets up a generation run from user choices. The user picks a plan-of-accounts type and a rubric
' group through the PL1 picklist, enters a start and an end competence, ticks payment species in
' grEspPg and folhas in grCot, and selects filiais in lstFilial. Form_Load points every data
' object at the session connection, sizes both grids, preloads the plan and group from company
' parameters and fills the filial list. Ticking payment species, singly or all at once, first
' requires both competence fields to be valid and then calls sBuscaFolhas, while choosing a plan
' calls sMostraGrid. Load increments and Unload decrements the shared counter
' CR77Lib.I_ProcGeracaoAtivo, so the two must stay paired.
Partial Friend Class f77GeraIntegracaoCPagar
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Start competence text from txeCompet, set when Enter is pressed in the field or it loses
    ''' focus; it is an empty string when the field is blank.
    ''' </summary>
    Dim lsDtCompet   As String = ""
    ''' <summary>
    ''' End competence text from txeCompetF, kept the same way as lsDtCompet.
    ''' </summary>
    Dim lsDtCompetF   As String = ""
    ''' <summary>
    ''' Code of the chosen plan-of-accounts type, while txTpPlano shows its name; set at load from
    ''' company parameters or later by the plan picklist.
    ''' </summary>
    Dim vrTpPlano     As String = ""
    Dim Sql           As String = ""
    Dim sCodEmpr      As String = ""
    Dim sCodLotacGer  As String = ""
    Dim sCodCCustoGer As String = ""
    Dim oCtTrab       As New o77CtblTrabPrjAtvCPag
    Dim oLcCont       As New o77LctoCPagar
    ''' <summary>
    ''' Form_Load replaces this instance with a new one before applying its preview settings.
    ''' </summary>
    Dim Report1       As New CRRelMgr80.CRGerenciadorRelatorios
    Dim oEspPag       As New o77EspeciePagto
    Dim HoraChave     As String = ""
    Dim oParCalc      As New o77ParametroCalculo
    
    Dim oMovFHea      As New o77MovFinHeader
    Dim oMovFDet      As New o77MovFinDetalhe

    ''' <summary>
    ''' Configures the shared picklist PL1 for the pressed button and opens it. Index 0 lists plan
    ''' types, 1 rubric groups and 3 groups from CST_CENTRO_CUSTO_GRUPO, and any other index reopens
    ''' PL1 with its previous settings. The hourglass set here is reset by PL1_Change or
    ''' PL1_TrapError.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        PL1.DBClasse = CR77LibLogin.HSIS.BDClasse            'Classe
        PL1.DBConexao = CR77LibLogin.HSIS.BDConexao
        PL1.Tipo = 0  'crSimples

        PL1.Indice = Index
        Select Case Index
            Case 0
                PL1.Titulo = "Tipos de Plano de Contas"
                PL1.Campo1 = "tplCodPlanoContas"
                PL1.Campo2 = "tplDenominacao"
                ' Single quotes in the company code are doubled so the value stays inside the SQL
                ' literal, and only plan types whose tplHabilitado is 0 or null are listed.
                PL1.Sql = "TIPO_PLANO WHERE " & _
                   "tplCodEmpresa='" & Replace(CR77Lib.P_EmpPlnContbl, "'", "''") & "' AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
                PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
            Case 1
                PL1.Titulo = "Grupos de Rubricas"
                PL1.Campo1 = "grpCodGrupo"
                PL1.Campo2 = "grpDenominacao"
                PL1.Sql = "GRUPO WHERE " & _
                   "grpCodEmpresa='" & Replace(CR77Lib.P_EmpRubrica, "'", "''") & "'"
                PL1.SqlOrdCod = "ORDER BY grpCodGrupo ASC"
            Case 3
                PL1.Titulo = "Grupos"
                PL1.TituloCol1 = "Grupo"
                PL1.TituloCol2 = "Empresa"
                ' Distinct is written into the first field so each group appears once, and
                ' SqlOrdCod is not set for this list.
                PL1.Campo1 = "Distinct cstccuGrupo"
                PL1.Campo2 = "cstccuCodEmpresa"
                PL1.Sql = "CST_CENTRO_CUSTO_GRUPO Where " & _
                       "cstccuCodEmpresa = '" & Replace(CR77Lib.P_EmpCCusto, "'", "''") & "'"

        End Select
        PL1.Ativa()

    End Sub

    ''' <summary>
    ''' Selects every entry of lstFilial, hiding the list while the loop runs and showing it again
    ''' afterwards.
    ''' </summary>
    Private Sub cmdSelFilTodos_Click() Handles cmdSelFilTodos.Click
        Dim llInd As Short
        lstFilial.Visible = 0
        For llInd = 0 To lstFilial.ListCount - 1
            lstFilial.Selected(llInd) = True
        Next
        lstFilial.Visible = 1
    
    End Sub
    ''' <summary>
    ''' Ticks every filled payment-species row and reloads the folhas. Both competences must pass
    ''' validation first, and an invalid one shows message 535, switches to the first tab and
    ''' focuses that field.
    ''' </summary>
    Private Sub CmdSelTodasFolhas_Click() Handles CmdSelTodasFolhas.Click
        Dim llInd As Short
        Dim lsConteudo As String
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crvInvalida Then
            Call CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompet.SetFocus()
            Exit Sub
        End If
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompetF.FormattedText) = CRLib80.crEnumValCompetencia.crvInvalida Then
            Call CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompetF.SetFocus()
            Exit Sub
        End If
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        ' Row 0 is the fixed header, so the loop starts at 1, and rows with an empty code in
        ' column 0 stay unticked. Column 2 holds the picOk picture as the tick.
        For llInd = 1 To grEspPg.Rows - 1
            grEspPg.Row = llInd
            grEspPg.Col = 0
            lsConteudo = grEspPg.Text
            If lsConteudo <> "" Then
                grEspPg.Col = 2
                grEspPg.CellPicture = picOk.Picture
            End If
        Next
        ' Called once after all rows are ticked, not once per row.
        sBuscaFolhas()
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Only the SAI key does anything, and it unloads the form. Any error is shown through
    ''' CR_ExibeErros and then execution resumes at Processa_Saida, so the mouse pointer is still
    ''' reset.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo Trata_Erro

        Select Case button.Key

            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)

        End Select

Processa_Saida:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

Trata_Erro:
        Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Processa_Saida

    End Sub

    Private Sub Form_Load() Handles MyBase.Load

        Dim vsPlano As String = ""
        Dim vsNomeP As String = ""  'Nome do plano

        Call CR77Lib.setaHelpContextID(Me)

        Me.Icon = CR77LibView.FMDI.Icon

        Me.Top = 45
        Me.Left = 45


        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        Call CR77LibRelats.CR_s77SetRPreviewDim(Report1, "Resumos Contábeis")

        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0")

        ' Each data object gets the session connection and database class before any use, with
        ' property names that differ by object.
        With oCtTrab
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With

        With oLcCont
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With


        With oEspPag
            .BDConexao = CR77LibLogin.HSIS.BDConexao
            .BDClasse = CR77LibLogin.HSIS.BDClasse
        End With

        With oParCalc
            .BD = CR77LibLogin.HSIS.BDConexao
            .TipoBanco = CR77LibLogin.HSIS.BDClasse
        End With
        
        With oMovFHea
            .BDConexao = CR77LibLogin.HSIS.BDConexao
            .BDClasse = CR77LibLogin.HSIS.BDClasse
        End With

        With oMovFDet
            .BDConexao = CR77LibLogin.HSIS.BDConexao
            .BDClasse = CR77LibLogin.HSIS.BDClasse
        End With

        'Espécie de Pagamento
        '-------------------------
        grEspPg.Cols = 3
        ' Sizes the grid to fill its height at 235 units per row. For example, a height of 2350
        ' gives 10 rows, and a height of 2000 gives 8.51, which rounds to 9 when assigned.
        grEspPg.Rows = (grEspPg.Height / 235)
        grEspPg.FixedAlignment(0) = 4
        grEspPg.FixedAlignment(1) = 4
        grEspPg.FixedAlignment(2) = 4
        ' Column 0 holds the code, column 1 the description and the narrow column 2 the tick
        ' toggled by double-click.
        grEspPg.ColWidth(0) = 1200
        grEspPg.ColWidth(1) = 5800
        grEspPg.ColWidth(2) = 400

        'Folha Cálculo
        '-------------------------
        grCot.Cols = 7
        ' Uses the same height-based sizing as grEspPg, and column 2, headed "?", carries the
        ' tick.
        grCot.Rows = (grCot.Height / 235)
        grCot.ColWidth(0) = 700
        grCot.ColWidth(1) = 2430
        grCot.ColWidth(2) = 375
        grCot.ColWidth(3) = 850
        grCot.ColWidth(4) = 1100
        grCot.ColWidth(5) = 1100
        grCot.ColWidth(6) = 895
        grCot.FixedAlignment(0) = 4
        grCot.FixedAlignment(1) = 4
        grCot.FixedAlignment(2) = 4
        grCot.FixedAlignment(3) = 4
        grCot.FixedAlignment(4) = 4
        grCot.FixedAlignment(5) = 4
        grCot.FixedAlignment(6) = 4
        grCot.Row = 0
        grCot.Col = 0
        grCot.Text = "Folha"
        grCot.Col = 1
        grCot.Text = "Denominação"
        grCot.Col = 2
        grCot.Text = "?"
        grCot.Col = 3
        grCot.Text = "Compet."
        grCot.Col = 4
        grCot.Text = "Inic. Vig."
        grCot.Col = 5
        grCot.Text = "Fim Vig."
        grCot.Col = 6
        grCot.Text = "Carac."

        vsPlano = ""
        ' Reads the plan code from parameter 49 with first argument 1, and if that comes back
        ' blank it falls back to parameter 62 with first argument 0.
        Call CR77Lib.oFAD.CR_fGetParamGEF(1, CR77LibLogin.HSIS.CodEmpresa, 0, 49, vsPlano)
        If Trim(vsPlano) = "" Then
            Call CR77Lib.oFAD.CR_fGetParamGEF(0, CR77LibLogin.HSIS.CodEmpresa, 0, 62, vsPlano)
        End If
        vsNomeP = CR77Lib.oModObj.CR_fGetNomePlContas(CR77Lib.P_EmpPlnContbl, vsPlano)
        ' The name counts as found only when it is non-empty and differs from the code. Otherwise
        ' txTpPlano and vrTpPlano are left unchanged and sMostraGrid is not called.
        If vsNomeP <> vsPlano And vsNomeP <> "" Then
          txTpPlano.Text = vsNomeP
          vrTpPlano = vsPlano
          Call sMostraGrid()
        End If
    
        'Grupo de Rubrica
        '---------------------------------
        'De acordo com o parâmetro 0 do FAD
        '----------------------------------
        Dim strgrupo As String
        vsPlano = ""
        ' Reads the group the same way, from parameter 48 first and then parameter 61 when the
        ' result is blank.
        Call CR77Lib.oFAD.CR_fGetParamGEF(1, CR77LibLogin.HSIS.CodEmpresa, 0, 48, strgrupo)
        If Trim(strgrupo) = "" Then
            Call CR77Lib.oFAD.CR_fGetParamGEF(0, CR77LibLogin.HSIS.CodEmpresa, 0, 61, strgrupo)
        End If

        ' Val turns the parameter text into a number, so a blank or non-numeric value looks up
        ' group 0.
        vsNomeP = CR77Lib.oModObj.CR_fGetNomeGrupo(CR77Lib.P_EmpRubrica, Val(strgrupo))

        If vsNomeP <> strgrupo And vsNomeP <> "" Then
            txDenomGrupo.Text = vsNomeP
            ' Here the group is stored as the numeric value, while PL1_Change stores the picked
            ' code with "0" in front.
            vrCodGrupo = Val(strgrupo)
        End If

        strgrupo = ""
        ' F_TrRubSubGrupo becomes True only when the trimmed parameter 86 is exactly "1"; blank or
        ' any other value gives False.
        Call CR77Lib.oFAD.CR_fGetParamGEF(0, "", 0, 86, strgrupo)
        If Trim(strgrupo) = "1" Then
            CTLib.F_TrRubSubGrupo = True
        Else
            CTLib.F_TrRubSubGrupo = False
        End If

        ' Fills lstFilial for the logged-in user name, user level and company.
        Call CRObsoletas.CR_sCarregaFiliaisLstBox(Me.lstFilial, CR77LibLogin.HSIS.UsrNome, CR77LibLogin.HSIS.UsrNivel, CR77LibLogin.HSIS.CodEmpresa)

        ' Must stay paired with the decrement at the end of Form_Unload.
        CR77Lib.I_ProcGeracaoAtivo += 1

    End Sub
    ''' <summary>
    ''' With On Error Resume Next, every cleanup step runs even if an earlier one fails, so the
    ''' counter decrement at the end is still reached.
    ''' </summary>
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        On Error Resume Next
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        ' The dataset is closed only when its Status is nonzero and is then released; dsettrb
        ' below gets the same treatment.
        If Not IsNothing(dset) Then
            If dset.Status <> 0 Then
                dset.Close()
            End If
        End If

        If Not IsNothing(dset) Then
            dset = Nothing
        End If

        If Not IsNothing(dsettrb) Then
            If dsettrb.Status <> 0 Then
                dsettrb.Close()
            End If
        End If
        If Not IsNothing(dsettrb) Then
            dsettrb = Nothing
        End If

        Sql = ""

        ' Clears the module-level arrays so no folha data outlives the form.
        VBLibrary.VB6ArrayMethods.Erase6(vtCodFolha, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtDtInicVigencia, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtDtFimVigencia, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtTpFol, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtCaracFolha, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtCodSubGrupo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtCodContaEstrutMestra, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtPercentual, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtCodGrupamento, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtCSGI, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        VBLibrary.VB6ArrayMethods.Erase6(vtCSGF, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        CR77Lib.I_ProcGeracaoAtivo -= 1

    End Sub

    ''' <summary>
    ''' Toggles the tick on the current folha row, but only when column 0 holds a folha code. Is
    ''' compares references, so a cell counts as ticked only if it holds picOk's own picture object.
    ''' Col is left at 2 afterwards.
    ''' </summary>
    Private Sub grCot_DblClick() Handles grCot.DblClick
        With grCot
            .Col = 0
            If .Text <> "" Then
                .Col = 2
                If .CellPicture Is picOk.Picture Then
                    .CellPicture = VBLibrary.VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
                Else
                    .CellPicture = picOk.Picture
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies the picklist choice and ignores Status. Index 3 has no case, so a choice from the
    ''' groups list changes nothing here. The hourglass set in cmdPlst_Click is reset at the end.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        Select Case Indice
            Case 0
                txTpPlano.Text = PL1.Retorno2
                vrTpPlano = PL1.Retorno1
                Call sMostraGrid()
            Case 1
                ' Stores the picked group code with "0" in front.
                vrCodGrupo = "0" & PL1.Retorno1
                txDenomGrupo.Text = PL1.Retorno2
        End Select
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' 16 is the critical-icon message style value.
    ''' </summary>
    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        Call CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' Handles one row the same way CmdSelTodasFolhas handles all rows. It validates both
    ''' competences, toggles the tick for the clicked payment species and then rebuilds the folhas
    ''' with sBuscaFolhas.
    ''' </summary>
    Private Sub grEspPg_DblClick() Handles grEspPg.DblClick
        Dim lsConteudo As String
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crvInvalida Then
            Call CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompet.SetFocus()
            Exit Sub
        End If
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompetF.FormattedText) = CRLib80.crEnumValCompetencia.crvInvalida Then
            Call CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompetF.SetFocus()
            Exit Sub
        End If

        With grEspPg
            .Col = 0
            lsConteudo = .Text
            If lsConteudo <> "" Then
                ' Extends the selection to the last column, covering the whole row.
                .ColSel = .Cols - 1
                .Col = 2
                Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
                If .CellPicture Is picOk.Picture Then
                    .CellPicture = VBLibrary.VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
                Else
                    .CellPicture = picOk.Picture
                End If
                Call sBuscaFolhas()
                Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                ' Returns Col to 0 so later reads of .Text get the code column.
                .Col = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' Copies the start competence into the end field on every change, so a one-month range needs
    ''' only one entry. The mask is removed before assigning the value and put back afterwards.
    ''' llCompetenciaF and lsDtCompetF change only when txeCompetF gets Enter or loses focus.
    ''' </summary>
    Private Sub txeCompet_Change() Handles txeCompet.Change
        txeCompetF.Mask = ""
        txeCompetF.Text = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        txeCompetF.Mask = "####\/##"
    End Sub

    ''' <summary>
    ''' Enter commits the value the same way LostFocus does. llCompetencia gets the value converted
    ''' by assignment, or 0 when the field is blank.
    ''' </summary>
    Private Sub txeCompet_KeyPress(ByRef KeyAscii As Short) Handles txeCompet.KeyPress

        If KeyAscii = System.Windows.Forms.Keys.Return Then

            If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
                llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
                lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            Else
                llCompetencia = 0
                lsDtCompet = ""
            End If

        End If

    End Sub

    Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If
    End Sub

    ''' <summary>
    ''' Mirrors txeCompet_KeyPress for the end competence, with 0 and an empty string when the field
    ''' is blank.
    ''' </summary>
    Private Sub txeCompetF_KeyPress(ByRef KeyAscii As Short) Handles txeCompetF.KeyPress
        If KeyAscii = System.Windows.Forms.Keys.Return Then

            If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF) <> "" Then
                llCompetenciaF = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF)
                lsDtCompetF = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF)
            Else
                llCompetenciaF = 0
                lsDtCompetF = ""
            End If

        End If
    End Sub

    Private Sub txeCompetF_LostFocus() Handles txeCompetF.LostFocus
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF) <> "" Then
            llCompetenciaF = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF)
            lsDtCompetF = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompetF)
        Else
            llCompetenciaF = 0
            lsDtCompetF = ""
        End If
    End Sub

    Private Sub txeCompet_GotFocus() Handles txeCompet.GotFocus
        ' The mask takes four digits, a literal slash escaped by the backslash, and then two
        ' digits.
        txeCompet.Mask = "####\/##"
    End Sub

    Private Sub txeCompetF_GotFocus() Handles txeCompetF.GotFocus
        txeCompetF.Mask = "####\/##"
    End Sub

    Private Sub txeDataFinal_GotFocus() Handles txeDataFinal.GotFocus
        ' The mask takes two digits, two digits and four digits, separated by slashes.
        txeDataFinal.Mask = "##/##/####"
    End Sub

    Private Sub txeDataInicio_GotFocus() Handles txeDataInicio.GotFocus
        txeDataInicio.Mask = "##/##/####"
    End Sub

    Private Sub txeDtProcessamento_GotFocus() Handles txeDtProcessamento.GotFocus
        txeDtProcessamento.Mask = "##/##/####"
    End Sub

    ''' <summary>
    ''' The constructor runs InitializeComponents, which builds the opRegAlvo and cmdPLst control
    ''' arrays. opRegAlvo lists opRegAlvo_002 first, so array position and name suffix run in
    ''' reverse.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        opRegAlvo = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opRegAlvo_002, opRegAlvo_001, opRegAlvo_000})
        cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_000, cmdPLst_001})
        Me.ObjectIsInitializing = False
    End Sub

    ''' <summary>
    ''' The Finally block makes sure the base Dispose runs even if disposing components throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
