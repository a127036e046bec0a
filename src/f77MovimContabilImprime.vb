' Form that prints an accounting movement report for the current company. Matrícula selection
' through CRMATR1 fills lCodPessoa and iNroFilial and enables the Filial and person options. The
' PL1 picklist fills the lotação code when option 2 is chosen. The toolbar's IMPRIME button runs
' sImprime, which validates the competence and builds a selection formula on one of two tables. It
' then hands that formula, plus the company name and competence formulas, to Report1 and runs the
' report.
Partial Friend Class f77MovimContabilImprime
	Inherits VBLibrary.VB6Form
	
	'=========================================================================
	' MÓDULO: f77MovimContabilImprime.frm
	'=========================================================================
	
	Dim lCodPessoa As Integer
    Dim sCodAgrupMatr As String = ""
    ''' <summary>
    ''' Branch number of the selected matrícula, used only by the option 1 filter in sImprime.
    ''' </summary>
    Dim iNroFilial As Short
    ''' <summary>
    ''' Competence text sent to the report as DtCompetAux; set both on leaving txeCompet and again
    ''' inside sImprime.
    ''' </summary>
    Dim lsDtCompet As String = ""
    Dim llCompetencia As Integer

    ''' <summary>
    ''' Form_Load assigns a fresh manager to Report1, so the report always runs with the instance
    ''' configured there.
    ''' </summary>
    Private Report1 As CRRelMgr80.CRGerenciadorRelatorios = New CRRelMgr80.CRGerenciadorRelatorios

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        optOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {optOpc_000, optOpc_001, optOpc_002, optOpc_003})
        Me.ObjectIsInitializing = False
    End Sub

    ''' <summary>
    ''' Validation runs in order (lotação, empty competence, invalid month), and each failure shows
    ''' a message and exits before the hourglass is set, so those exits need no pointer reset.
    ''' </summary>
    Private Sub sImprime()
        On Error GoTo Err_Imprime

        Dim sWhere As String = ""
        Dim iPosic As Short
        '------------------------------------------------------------------------------
        If optOpc(2).Value AndAlso Trim(txLotac.Text) = "" Then
            ' Checked first: the lotação option with no code chosen stops printing even when the
            ' competence is also missing.
            oErr.CR_Msg(450, vbCritical, "Crítica")
            Exit Sub
        End If

        If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)) = "" Then
            oErr.CR_Msg(130, vbCritical, "Crítica")
            txeCompet.SetFocus()
            Exit Sub
        End If

        ' Only the crInvalidMonths result is rejected; any other validation result lets printing
        ' continue.
        If oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crInvalidMonths Then
            oErr.CR_Msg(22, vbCritical, "Crítica")
            txeCompet.SetFocus()
            Exit Sub
        End If

        ' Re-reads the box so the report uses the current text even if LostFocus has not fired;
        ' CInt on non-numeric text raises an error handled at Err_Imprime.
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            llCompetencia = CInt(CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet))
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If

        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        ' An empty name targets the main report, so the selection and formulas below are not
        ' applied to a subreport.
        Report1.SubreportToChange = ""
        Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)

        ' Both branches build the same filters and differ only in the source table and report
        ' file: CONTABIL_TRAB with rrprvs, or CONTABIL_TRAB_PROJ_ATIV with rrprva.
        If chkRatProjAtividade.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked Then
            sWhere = "{CONTABIL_TRAB.cttCodEmpresa} = '" & HSIS.CodEmpresa & "'"
            ' The list also accepts an empty company code; with P_EmpCargo "01" the test becomes
            ' in ['01', ''].
            sWhere = sWhere & " AND {CES_CARGO.CodEmpresa} in ['" & P_EmpCargo & "', '']"
            sWhere = sWhere & " AND {LOTACAO.lotCodEmpresa} in ['" & P_EmpLotac & "', '']"
            ' Option 0 adds no further filter, so the report covers the whole company.
            If optOpc(1).Value = True Then
                sWhere = sWhere & " AND {CONTABIL_TRAB.cttNroFilial} = " & iNroFilial
            ElseIf optOpc(2).Value = True Then
                ' Lotação filters on the lotação code alone, across every branch of the company.
                sWhere = sWhere & " and {CONTABIL_TRAB.cttCodLotacao} = '" & txLotac.Text & "'"
            ElseIf optOpc(3).Value = True Then
                ' Person code is numeric, so it is appended without quotes, unlike the lotação
                ' code.
                sWhere = sWhere & " AND {CONTABIL_TRAB.cttCodPessoa} =" & lCodPessoa
            End If

            Report1.SelectionFormula = sWhere
            ' Apostrophes are doubled so the name stays one string literal: D'Avila becomes
            ' 'D''Avila'.
            Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
            Report1.SetFormula("DtCompetAux= '" & lsDtCompet & "'", 1)
            Report1.ReportFileName = CR_f76MontaNomeExterno("rrprvs", False, 0)
        Else
            sWhere = "{CONTABIL_TRAB_PROJ_ATIV.cttCodEmpresa} = '" & HSIS.CodEmpresa & "'"
            sWhere = sWhere & " AND {CES_CARGO.CodEmpresa} in ['" & P_EmpCargo & "', '']"
            sWhere = sWhere & " AND {LOTACAO.lotCodEmpresa} in ['" & P_EmpLotac & "', '']"
            If optOpc(1).Value = True Then
                sWhere = sWhere & " AND {CONTABIL_TRAB_PROJ_ATIV.cttNroFilial} = " & iNroFilial
            ElseIf optOpc(2).Value = True Then
                sWhere = sWhere & " and {CONTABIL_TRAB_PROJ_ATIV.cttCodLotacao} = '" & txLotac.Text & "'"
            ElseIf optOpc(3).Value = True Then
                sWhere = sWhere & " AND {CONTABIL_TRAB_PROJ_ATIV.cttCodPessoa} =" & lCodPessoa
            End If

            Report1.SelectionFormula = sWhere
            Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
            Report1.SetFormula("DtCompetAux= '" & lsDtCompet & "'", 1)
            Report1.ReportFileName = CR_f76MontaNomeExterno("rrprva", False, 0)
        End If

        ' A False result from Action shows the manager's own error code and message rather than
        ' raising an error.
        If Not Report1.Action(1) Then
            iPosic = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
        End If

Err_Exit:
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

' Any runtime error in the routine lands here, is shown, and resumes at Err_Exit so the pointer is
' restored.
Err_Imprime:
        iPosic = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Impressão", 0)
        Resume Err_Exit
    End Sub
    ''' <summary>
    ''' Lists only lotações of P_EmpLotac. The hourglass set here is cleared in PL1_Change or
    ''' PL1_TrapError when the picklist answers.
    ''' </summary>
    Private Sub cmdPlst_Click() Handles cmdPLst.Click
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        PL1.Tipo = CRPLst80.crEnumTipoPickList.crPLSql
        PL1.Titulo = "Lotação"
        PL1.Campo1 = "lotCodLotacao"
        PL1.Campo2 = "lotDenominacao"
        PL1.Sql = "LOTACAO WHERE lotCodEmpresa='" & P_EmpLotac & "'"
        PL1.SqlOrdCod = "ORDER BY lotCodLotacao ASC"
        PL1.SqlOrdAlfa = "ORDER BY lotDenominacao ASC"
        PL1.Ativa()
    End Sub

    Private Sub CRMATR1_Erro(ByVal CodErro As Integer, ByVal Descricao As String, ByVal Onde As String, ByVal Tipo As Short) Handles CRMATR1.Erro
        Dim iPosic As Short

        iPosic = oErr.CR_ExibeErros(CodErro, Descricao, vbCritical, "Seleção de Matrículas", Tipo)
    End Sub
    ''' <summary>
    ''' DoEvents first lets pending screen updates finish. A successful selection stores the person
    ''' data and switches to the person option. A failed one disables the options that need that
    ''' data and falls back to option 0.
    ''' </summary>
    Private Sub CRMATR1_Resposta(ByVal Status As Boolean) Handles CRMATR1.Resposta
        VBLibrary.VB6Methods.DoEvents6()

        If Status Then
            With CRMATR1
                lCodPessoa = .CR_oCodPessoa
                sCodAgrupMatr = .CR_oCodAgrupMatr
                iNroFilial = .CR_oNroFilial
            End With
            optOpc(1).Enabled = True
            optOpc(3).Enabled = True
            optOpc(3).Value = True

        Else
            optOpc(1).Enabled = False
            optOpc(3).Enabled = False
            optOpc(0).Value = True
        End If
    End Sub
    ''' <summary>
    ''' SAI unloads the form; IMPRIME prints; any error is shown and the pointer is reset on exit.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo Err_Clicado

        Select Case button.Key
            Case "SAI"
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub
            Case "IMPRIME"
                Call sImprime()
        End Select

Err_Exit:
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Err_Clicado:
        Dim iPosic As Short
        iPosic = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Err_Exit
    End Sub
    Private Sub Form_Load() Handles MyBase.Load
        setaHelpContextID(Me)

        ' From here on, setup errors are ignored, so a failing step does not stop the form from
        ' loading.
        On Error Resume Next

        Me.Icon = FMDI.Icon

        Top = 50
        Left = 50

        Report1 = New CRRelMgr80.CRGerenciadorRelatorios

        Call CR_s77SetRPreviewDim(Report1, Me.Caption)

        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0000001")

        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao

        ' With no project apportionment configured, the checkbox is hidden and the user cannot
        ' switch to the project/activity report.
        If CT_TipoRateioProjeto = 0 Then
            chkRatProjAtividade.Visible = False
        End If

        lblLotacao.Caption = ""

        With MATRIC
            .Cadastro = CRSelMat80.crEnumTipoCadastro.crTodos
            .Pessoa = CRSelMat80.crEnumTipoPessoa.crTodas
            .Situacao = CRSelMat80.crEnumUltimaSituacao.crTodas
            .PermiteSelecao = True
        End With

        ' The form cannot work without the matrícula selector, so it closes if that component
        ' fails to start.
        If Not CR_fStartMATRIC(CRMATR1) Then
            VBLibrary.VB6Methods.Unload6(Me)
        End If
    End Sub
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
    End Sub
    ''' <summary>
    ''' Every option change clears any chosen lotação, so a stale code is never carried into another
    ''' filter; only option 2 enables the picklist button.
    ''' </summary>
    Private Sub optOpc_Click(ByRef Index As Short)
        txLotac.Text = ""
        lblLotacao.Caption = ""
        cmdPLst.Enabled = False

        If optOpc(2).Value Then
            cmdPLst.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A cancelled pick keeps the previous lotação; the pointer is reset either way.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        If Status = True Then
            txLotac.Text = PL1.Retorno1
            lblLotacao.Caption = PL1.Retorno2
        End If
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub
    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        Call oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub
    ''' <summary>
    ''' Keeps the competence fields in sync with the same rule sImprime applies before printing.
    ''' </summary>
    Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            llCompetencia = CInt(CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet))
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If
    End Sub
End Class
