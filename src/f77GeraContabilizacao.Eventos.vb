' Prepares the screen for generating accounting entries for a competence period. On load it sets
' the chart of accounts and rubric group defaults from parameters, shows fields that depend on the
' customization, and builds the grid of payroll sheets. The shared pick list PL1 is opened by
' cmdPlst_Click, which records the button index in PL1.Indice, and PL1_Change or PL1_TrapError
' later uses that index to fill the matching field and reset the mouse pointer. fGetDescrComplHist
' reads lsDtCompet, which only txeCompet_LostFocus sets, so the competence must be entered and
' left before complement descriptions are built. Form_Load increments the global active-generation
' counter and Form_Unload decrements it, so both must run as a pair.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Friend Class f77GeraContabilizacao
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Competence text copied from txeCompet on lost focus, or emptied when the box is blank;
    ''' fGetDescrComplHist turns it into month/year by taking the last two and first four
    ''' characters, so 200908 becomes 08/2009.
    ''' </summary>
    Dim lsDtCompet As String = ""
    ''' <summary>
    ''' Code of the chart of accounts type, set from the parameter default in Form_Load or from pick
    ''' list 0.
    ''' </summary>
    Dim vrTpPlano As String = ""
    ''' <summary>
    ''' Code of the auxiliary plan, set from pick list 2 only when that plan is a working plan;
    ''' cleared when generation option 0 is chosen.
    ''' </summary>
    Dim vrTpPlanoAux As String = ""
    Dim sql As String = ""
    Dim sCodEmpr As String = ""
    Dim sCodLotacGer As String = ""
    Dim sCodCCustoGer As String = ""
    ''' <summary>
    ''' Both helper objects get the connection and database class in Form_Load, so they should not
    ''' be used before the form has loaded.
    ''' </summary>
    Dim oCtTrab As New oContabilTrab
    Dim oLcCont As New oLanctoContabil

    ''' <summary>
    ''' Form_Load replaces this instance with a fresh one before configuring its preview.
    ''' </summary>
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    ''' <summary>
    ''' Denomination returned by pick list 3 beside the code placed in txGrupo; reset to empty when
    ''' that pick list is cancelled under CST0041.
    ''' </summary>
    Dim sDenomCResultado As String = ""

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_003, cmdPLst_002, cmdPLst_000, cmdPLst_001})
        opContbl = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opContbl_002, opContbl_000, opContbl_001})
        opGeracao = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opGeracao_003, opGeracao_000, opGeracao_001, opGeracao_002})
        MyBase.ObjectIsInitializing = False
    End Sub

    'Windows Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a history complement by company and numeric code; Val turns a non-numeric code into
    ''' 0. Code 1 yields the formatted competence, other codes return their complement text only for
    ''' custom CST0166, and a missing row or any error yields an empty string.
    ''' </summary>
    Private Function fGetDescrComplHist(ByVal pCodComplHist As String) As String

        Dim sSql As String = ""
        Dim r As ADODB.Recordset

        On Error GoTo TrataErro

        sSql = "SELECT * "
        sSql = sSql & "FROM COMPL_HISTORICO "
        ' Quotes are doubled so the company code cannot break the string literal.
        sSql = sSql & "WHERE cplCodEmpresa = '" & Replace(CR77Lib.P_EmpPlnContbl, "'", "''") & "' and "
        sSql = sSql & "cplCodComplHistorico = " & Val(pCodComplHist)

        r = HSIS.BDConexao.Execute(sSql)

        If Not r.EOF Then
            ' Complement 1 is built from the competence rather than stored text, so its result
            ' depends on lsDtCompet at call time.
            If r.Fields("cplCodComplHistorico").Value = 1 Then
                fGetDescrComplHist = VB.Right(lsDtCompet, 2) & "/" & VB.Left(lsDtCompet, 4)
            Else
                If HSIS.CustomID = "CST0166" Then
                    ' Prefixing with an empty string turns a Null complement into an empty string
                    ' instead of failing the assignment.
                    fGetDescrComplHist = "" & r.Fields("cplComplemento").Value
                Else
                    fGetDescrComplHist = ""
                End If
            End If
        Else
            fGetDescrComplHist = ""
        End If

1:
        ' Reached both on the normal path and through Resume 1 after an error, so the recordset is
        ' closed either way when it exists.
        If Not r Is Nothing Then
            r.Close()
        End If

        r = Nothing
        sSql = ""

        Exit Function

TrataErro:

        fGetDescrComplHist = ""
        Resume 1

    End Function

    ''' <summary>
    ''' Returns the denomination of an accounting history code for the plan company, or an empty
    ''' string when no row matches or an error occurs; it follows the same cleanup path as
    ''' fGetDescrComplHist.
    ''' </summary>
    Private Function fGetDescrHist(ByVal pCodHist As String) As String

        Dim sSql As String = ""
        Dim r As ADODB.Recordset

        On Error GoTo TrataErro

        sSql = "SELECT * "
        sSql = sSql & "FROM HISTORICO_CONTABIL "
        sSql = sSql & "WHERE hisCodEmpresa = '" & Replace(CR77Lib.P_EmpPlnContbl, "'", "''") & "' and "
        sSql = sSql & "hisCodHistorico = " & Val(pCodHist)

        r = HSIS.BDConexao.Execute(sSql)

        If Not r.EOF Then
            fGetDescrHist = r.Fields("hisDenominacao").Value
        Else
            fGetDescrHist = ""
        End If

1:
        If Not r Is Nothing Then
            r.Close()
        End If

        r = Nothing
        sSql = ""

        Exit Function

TrataErro:

        fGetDescrHist = ""
        Resume 1

    End Function

    ''' <summary>
    ''' Configures the single shared pick list for the button pressed and opens it; the hourglass
    ''' set here is restored by PL1_Change or PL1_TrapError.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        PL1.Tipo = CRPLst80.crEnumTipoPickList.crPickOdbc
        PL1.Indice = Index
        ' Cleared on every call, so a third column appears only for index 2, whose
        ' tplPlanoPermanente value PL1_Change checks.
        PL1.Campo3 = ""

        Select Case Index
            Case 0
                PL1.Titulo = "Tipos de Plano de Contas"
                PL1.Campo1 = "tplCodPlanoContas"
                PL1.Campo2 = "tplDenominacao"
                ' Indexes 0 and 2 list the same plan types, limited to those whose tplHabilitado
                ' is 0 or Null.
                PL1.Sql = "TIPO_PLANO WHERE tplCodEmpresa='" & Replace(CR77Lib.P_EmpPlnContbl, "'", "''") & "' AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
                PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
            Case 1
                PL1.Titulo = "Grupos de Rubricas"
                PL1.Campo1 = "grpCodGrupo"
                PL1.Campo2 = "grpDenominacao"
                PL1.Sql = "GRUPO WHERE grpCodEmpresa='" & Replace(CR77Lib.P_EmpRubrica, "'", "''") & "'"
                PL1.SqlOrdCod = "ORDER BY grpCodGrupo ASC"
            Case 2
                PL1.Titulo = "Tipos de Plano de Contas"
                PL1.Campo1 = "tplCodPlanoContas"
                PL1.Campo2 = "tplDenominacao"
                PL1.TituloCol3 = "Tipo Plano"
                PL1.Campo3 = "tplPlanoPermanente"
                PL1.Sql = "TIPO_PLANO WHERE tplCodEmpresa='" & Replace(CR77Lib.P_EmpPlnContbl, "'", "''") & "' AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
                PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
            Case 3
                ' Under CST0041 the button lists result centers; otherwise it lists cost center
                ' groups of the cost center company.
                If CTLib.P_CstGlb = "CST0041" Then  'Mudar msg para centro de Resultado
                    PL1.Titulo = "Centros de Resultado"
                    PL1.TituloCol1 = "Código"
                    PL1.TituloCol2 = "Denominação"
                    PL1.Campo1 = "crsCodCentroResultado"
                    PL1.Campo2 = "crsDenominacao"
                    PL1.Sql = "CENTRO_RESULTADO Where crsCodEmpresa = '" & Replace(CR77Lib.P_EmpCCusto, "'", "''") & "'"
                    PL1.SqlOrdCod = "ORDER BY crsCodCentroResultado ASC"
                    PL1.SqlOrdAlfa = "ORDER BY crsDenominacao ASC"
                Else
                    PL1.Titulo = "Grupos"
                    PL1.TituloCol1 = "Grupo"
                    PL1.TituloCol2 = "Empresa"
                    PL1.Campo1 = "Distinct cstccuGrupo"
                    PL1.Campo2 = "cstccuCodEmpresa"
                    PL1.Sql = "CST_CENTRO_CUSTO_GRUPO Where cstccuCodEmpresa = '" & Replace(CR77Lib.P_EmpCCusto, "'", "''") & "'"
                    PL1.SqlOrdCod = "ORDER BY cstccuGrupo ASC"
                End If
        End Select

        PL1.Ativa()

    End Sub

    ''' <summary>
    ''' Only the SAI key is handled, and it unloads the form; any error is shown and the pointer is
    ''' still reset at SaidaEvent.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado

        On Error GoTo TrataErro

        Select Case button.Key
            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
        End Select

SaidaEvent:

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

TrataErro:

        CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)

        Resume SaidaEvent
    End Sub

    ''' <summary>
    ''' Fills default plan and group names from parameters, adapts the visible fields to the
    ''' customization, lays out the grid and registers the form in the global counter.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load

        Dim sValor As String = ""
        Dim NomeSel As String = ""

        CR77Lib.setaHelpContextID(Me)

        sValor = ""
        NomeSel = ""

        Me.Icon = FMDI.Icon
        Me.Top = 45
        Me.Left = 45

        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR77LibRelats.CR_s77SetRPreviewDim(Report1, "Resumos Contábeis")

        ' The second tab starts disabled and tab 0 is selected.
        SSTab1.TabEnabled(1) = False
        CRTBAR1.CR_MostraTitulo((HSIS.MostraTituloTBar))
        CRTBAR1.CR_SetBarra("0")

        SSTab1.Tab = 0

        'SMS - 76059 - 20/08/09 (21/10/09)
        With oCtTrab
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        With oLcCont
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
            .CdCustom = HSIS.CustomID
        End With

        sValor = ""
        ' When the first parameter lookup returns blank, a second lookup supplies the value.
        CR77Lib.oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, _
                                     51, sValor)
        If Trim(sValor) = "" Then
            CR77Lib.oFAD.CR_fGetParamGEF(0, HSIS.CodEmpresa, 0, _
                                        64, sValor)
        End If

        NomeSel = ""
        NomeSel = CR77Lib.oModObj.CR_fGetNomePlContas(CR77Lib.P_EmpPlnContbl, sValor)
        ' The name is used only when the lookup returned something non-empty and different from
        ' the code, which is taken as a successful match; otherwise the field and code stay empty.
        If NomeSel <> sValor And NomeSel <> "" Then
            txTpPlano.Text = NomeSel
            vrTpPlano = sValor
        End If

        sValor = ""
        CR77Lib.oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, _
                                     50, sValor)
        If Trim(sValor) = "" Then
            CR77Lib.oFAD.CR_fGetParamGEF(0, HSIS.CodEmpresa, 0, _
                                        63, sValor)
        End If

        NomeSel = ""
        NomeSel = CR77Lib.oModObj.CR_fGetNomeGrupo(CR77Lib.P_EmpRubrica, Val(sValor))

        If NomeSel <> sValor And NomeSel <> "" Then
            txDenomGrupo.Text = NomeSel
            vrCodGrupo = Val(sValor)
        End If

        ' The group field and its pick list button are shown only for CST0022 and CST0041, and
        ' under CST0041 they are relabeled as result center and start blank.
        If CTLib.P_CstGlb = "CST0022" Then
            lblGrupo.Visible = True
            txGrupo.Visible = True
            cmdPLst(3).Visible = True
        ElseIf CTLib.P_CstGlb = "CST0041" Then
            lblGrupo.Caption = "Centro de Resultado"
            lblGrupo.Visible = True
            txGrupo.Visible = True
            txGrupo.Text = ""
            cmdPLst(3).Visible = True
        Else
            lblGrupo.Visible = False
            txGrupo.Visible = False
            cmdPLst(3).Visible = False
        End If

        If CTLib.P_CstGlb = "CST0033" Or CTLib.P_CstGlb = "CST0006" Or CTLib.P_CstGlb = "CST0112" Then
            frCmpUs101.Visible = True
        Else
            frCmpUs101.Visible = False
        End If

        Select Case HSIS.CustomID
            ' These customs also show the extra-field frame, which is used to enter a branch
            ' number when files are generated per branch.
            Case "CST0089", "CST0096", "CST0061", "CST0073", "CST0247", "CST0057"
                'tratamento utilizado para informar nro. da filial para
                'geração de arquivo caso aplique Filiais
                frCmpUs101.Visible = True

                If HSIS.CustomID = "CST0096" Then
                    txNroFilial.ToolTipText = "Informe 0 para processar todas Filiais da Empresa, ou o número da Filial que deseja processar."
                End If

        End Select

        'cria o Grid

        grCot.Rows = Me.grCot.Height / 235
        ' Column 2, headed "?", holds the check picture that grCot_Click toggles; the other
        ' columns hold sheet code, name, validity dates and characteristic.
        grCot.Cols = 6
        grCot.ColWidth(0) = 750
        grCot.ColWidth(1) = 3000
        grCot.ColWidth(2) = 375
        grCot.ColWidth(3) = 1245
        grCot.ColWidth(4) = 1245
        grCot.ColWidth(5) = 895

        grCot.FixedAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(2) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(3) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(4) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(5) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom

        grCot.Row = 0
        grCot.Col = 0
        grCot.Text = "Folha"

        grCot.Col = 1
        grCot.Text = "Denominação"

        grCot.Col = 2
        grCot.Text = "?"

        grCot.Col = 3
        grCot.Text = "Inic. Vig."

        grCot.Col = 4
        grCot.Text = "Fim Vig."

        grCot.Col = 5
        grCot.Text = "Carac."

        ' Must stay balanced with the decrement in Form_Unload.
        CR77Lib.I_ProcGeracaoAtivo = CR77Lib.I_ProcGeracaoAtivo + 1

    End Sub

    Private Sub Form_Paint() Handles MyBase.Paint
    End Sub

    ''' <summary>
    ''' Because of On Error Resume Next, a failure while closing recordsets or erasing arrays does
    ''' not stop the later steps, so the global counter is still decremented.
    ''' </summary>
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        On Error Resume Next

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        If Not IsNothing(dset) Then
            dset.Close()
        End If

        dset = Nothing

        If Not IsNothing(dsettrb) Then
            dsettrb.Close()
        End If

        dsettrb = Nothing

        sql = ""
        VBLibrary.VB6ArrayMethods.Erase6(vtCodFolha)
        VBLibrary.VB6ArrayMethods.Erase6(vtDtInicVigencia)
        VBLibrary.VB6ArrayMethods.Erase6(vtDtFimVigencia)
        VBLibrary.VB6ArrayMethods.Erase6(vtTpFol)
        VBLibrary.VB6ArrayMethods.Erase6(vtCaracFolha)
        VBLibrary.VB6ArrayMethods.Erase6(vtCodSubGrupo)
        VBLibrary.VB6ArrayMethods.Erase6(vtCodContaEstrutMestra)
        VBLibrary.VB6ArrayMethods.Erase6(vtPercentual)
        VBLibrary.VB6ArrayMethods.Erase6(vtCodGrupamento)
        VBLibrary.VB6ArrayMethods.Erase6(vtCSGI)
        VBLibrary.VB6ArrayMethods.Erase6(vtCSGF)

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        CR77Lib.I_ProcGeracaoAtivo = CR77Lib.I_ProcGeracaoAtivo - 1

    End Sub

    ''' <summary>
    ''' Only rows with a sheet code in column 0 toggle; a cell already showing picOk's picture is
    ''' cleared with an empty picture, and any other cell receives it.
    ''' </summary>
    Private Sub grCot_Click() Handles grCot.Click
        grCot.Col = 0
        If grCot.Text <> "" Then
            grCot.Col = 2
            If grCot.CellPicture Is picOk.Picture Then
                grCot.CellPicture = VBLibrary.VB6Methods.LoadPicture6()
            Else
                grCot.CellPicture = Me.picOk.Picture
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accounting option 2 allows only generation option 3, and the other options allow only 1 and
    ''' 2. When option 0 is not selected, the selection moves to the first allowed option so no
    ''' disabled option stays checked.
    ''' </summary>
    Private Sub opContbl_Click(ByRef Index As Short)

        If Index = 2 Then
            Me.opGeracao(1).Enabled = False
            Me.opGeracao(2).Enabled = False
            Me.opGeracao(3).Enabled = True
            If Me.opGeracao(0).Value = False Then
                Me.opGeracao(3).Value = True
            End If
        Else
            Me.opGeracao(1).Enabled = True
            Me.opGeracao(2).Enabled = True
            If Me.opGeracao(0).Value = False Then
                Me.opGeracao(1).Value = True
            End If
            Me.opGeracao(3).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Option 0 clears the auxiliary plan and disables its frame, and every other option enables
    ''' the frame.
    ''' </summary>
    Private Sub opGeracao_Click(ByRef Index As Short)

        If Index = 0 Then
            Me.txTpPlanoAux.Text = ""
            vrTpPlanoAux = ""
            Me.frPlanoAux.Enabled = False
        Else
            Me.frPlanoAux.Enabled = True
        End If

    End Sub

    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        If Status = False Then
            If CTLib.P_CstGlb = "CST0041" Then  'Mudar msg para centro de Resultado
                If Indice = 3 Then
                    txGrupo.Text = ""
                    sDenomCResultado = ""
                End If
            Else
                If Indice = 3 Then
                    txGrupo.Text = "TODOS"
                End If
            End If
            MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If

        Select Case Indice
            Case 0
                txTpPlano.Text = PL1.Retorno2
                vrTpPlano = PL1.Retorno1
            Case 1
                vrCodGrupo = PL1.Retorno1
                txDenomGrupo.Text = PL1.Retorno2
            Case 2
                'SMS 81933 - Se Plano selecionado for Contábil de Trabalho dá mensagem de erro e sai
                '    a função
                iPlanoPermanente = Val(PL1.Retorno3)
                ' Val of a missing or non-numeric third column gives 0, so such a plan is also
                ' rejected, and the earlier auxiliary plan is kept.
                If iPlanoPermanente = 0 Then
                    VBLibrary.VB6Methods.MsgBox6("O Plano de Contas selecionado não é de trabalho." & _
                            " Revise as definições no Cadastro de Planos!", _
                            MsgBoxStyle.Critical, "Crítica")
                    MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
                    cmdPLst(2).SetFocus()
                    Exit Sub
                End If

                txTpPlanoAux.Text = PL1.Retorno2
                vrTpPlanoAux = PL1.Retorno1
            Case 3
                txGrupo.Text = PL1.Retorno1
                sDenomCResultado = PL1.Retorno2
        End Select

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub

    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' Blanking the competence disables generation and clears the grid: setting Rows to 1 drops
    ''' every data row, and the second assignment adds empty rows back to fill the grid height.
    ''' </summary>
    Private Sub txeCompet_Change() Handles txeCompet.Change
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) = "" Then
            Me.cmdGeraCtbl.Enabled = False
            With Me.grCot
                .Rows = 1
                .Rows = .Height / 230
            End With
        End If
    End Sub

    ''' <summary>
    ''' The same text goes into both the numeric and the string competence, and a blank entry resets
    ''' them to 0 and empty.
    ''' </summary>
    Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus

        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If

    End Sub

End Class
