' Event handlers for a form where the user picks a chart-of-accounts type and a rubric group
' through a shared picklist, enters a competence, and marks payment types in the grEspPg grid.
' Load binds every business object to the shared HSIS connection and lays out the grEspPg and
' grCot grids. Choosing a plan type rebuilds the header and grid, and double-clicking a payment
' type toggles its mark and calls sBuscaFolhas. The competence text is stored in lsDtCompet and
' read back by the history-description lookup. Load increments I_ProcGeracaoAtivo and Unload
' decrements it, so the counter tracks how many instances are open.
Option Strict Off
Option Explicit On

Imports VB6 = VBLibrary

Partial Friend Class f77GeraIntegracaoCPagarOrig
    Inherits VB6.VB6Form
    ''' <summary>
    ''' Raw competence text, refreshed on Enter and on focus loss and reset to "" when the box is
    ''' empty; fGetDescrComplHist slices it by position.
    ''' </summary>
    Private lsDtCompet As String = ""
    ''' <summary>
    ''' Plan-type code from the picklist's first return value, set only when picklist index 0
    ''' changes.
    ''' </summary>
    Private vrTpPlano As String = ""
    Private Sql As String = ""
    Private sCodEmpr As String = ""
    Private sCodLotacGer As String = ""
    Private sCodCCustoGer As String = ""
    Private oCtTrab As New o77CtblTrabPrjAtvCPag
    Private oLcCont As New o77LctoCPagar
    Private Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    Private oEspPag As New o77EspeciePagto
    Private HoraChave As String = ""
    Private oParCalc As New o77ParametroCalculo
    Private oMovFHea As New o77MovFinHeader
    Private oMovFDet As New o77MovFinDetalhe

    'Required by the Windows Form Designer

    Private Function fGetDescrComplHist(ByRef pCodComplHist As Object) As String
        ' The Finaliza block checks this for Nothing, because an error before Execute leaves it
        ' unassigned.
        Dim dSmts As ADODB.Recordset
        Dim sSql As String = ""
        On Error GoTo ErrorHandler

        sSql = "SELECT * FROM COMPL_HISTORICO WHERE cplCodEmpresa = '" & P_EmpPlnContbl & "' and cplCodComplHistorico = " & pCodComplHist
        dSmts = HSIS.BDConexao.Execute(sSql)
        If dSmts.EOF Then
            fGetDescrComplHist = ""
        Else
            ' Only complement code 1 produces text; any other existing code still returns "". If
            ' lsDtCompet holds "202403", Right gives "03" and Left gives "2024", so the result is
            ' "03/2024".
            If dSmts.Fields("cplCodComplHistorico").Value = 1 Then
                fGetDescrComplHist = Strings.Right(lsDtCompet, 2) & "/" & Strings.Left(lsDtCompet, 4)
            Else
                fGetDescrComplHist = ""
            End If
        End If

Finaliza:
        If Not (dSmts Is Nothing) Then dSmts.Close()
        dSmts = Nothing
        sSql = ""
        Exit Function

ErrorHandler:
        ' Every failure, including a failed query, yields an empty description instead of raising;
        ' Resume Finaliza still closes the recordset.
        fGetDescrComplHist = ""
        Resume Finaliza
    End Function 'fGetDescrComplHist
    Private Function fGetDescrHist(ByRef pCodHist As Object) As String
        Dim dSmts As ADODB.Recordset
        Dim sSql As String = ""
        On Error GoTo ErrorHandler

        sSql = "SELECT * FROM HISTORICO_CONTABIL WHERE hisCodEmpresa = '" & P_EmpPlnContbl & "' and hisCodHistorico = " & pCodHist
        dSmts = HSIS.BDConexao.Execute(sSql)
        If dSmts.EOF Then
            fGetDescrHist = ""
        Else
            ' Returns the denomination of the first matching row; a missing row or any error gives
            ' "".
            fGetDescrHist = dSmts.Fields("hisDenominacao").Value
        End If

Finaliza:
        If Not (dSmts Is Nothing) Then dSmts.Close()
        dSmts = Nothing
        sSql = ""
        Exit Function

ErrorHandler:
        fGetDescrHist = ""
        Resume Finaliza
    End Function 'fGetDescrHist

    ''' <summary>
    ''' Configures the single shared picklist PL1 for the requested Index and opens it. Indice is
    ''' echoed back to PL1_Change, which uses it to decide which fields receive the selection. The
    ''' hourglass set here is reset in PL1_Change or PL1_TrapError.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        Me.MousePointer = VB6.VBRUN.MousePointerConstants.vbHourglass

        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao

        PL1.Tipo = CRPLst80.crEnumTipoPickList.crTipoNome
        PL1.Indice = Index

        Select Case Index
            Case 0
                PL1.Titulo = "Tipos de Plano de Contas"
                PL1.Campo1 = "tplCodPlanoContas"
                PL1.Campo2 = "tplDenominacao"
                PL1.Sql = "TIPO_PLANO WHERE tplCodEmpresa='" & P_EmpPlnContbl & "' AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
                PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"

            Case 1
                PL1.Titulo = "Grupos de Rubricas"
                PL1.Campo1 = "grpCodGrupo"
                PL1.Campo2 = "grpDenominacao"
                PL1.Sql = "GRUPO WHERE grpCodEmpresa='" & P_EmpRubrica & "'"
                PL1.SqlOrdCod = "ORDER BY grpCodGrupo ASC"

            Case 3
                PL1.Titulo = "Grupos"
                PL1.TituloCol1 = "Grupo"
                PL1.TituloCol2 = "Empresa"
                ' Distinct is placed in the first column expression so each group appears only
                ' once, even when it has several cost-centre rows.
                PL1.Campo1 = "Distinct cstccuGrupo"
                PL1.Campo2 = "cstccuCodEmpresa"
                PL1.Sql = "CST_CENTRO_CUSTO_GRUPO Where cstccuCodEmpresa = '" & P_EmpCCusto & "'"

        End Select

        PL1.Ativa()
    End Sub

    Private Sub CRTBAR1_Clicado(ByVal button As VB6.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo ErrorHandler

        ' Only "SAI" is handled, and it leaves through Exit Sub before the cursor reset. Any other
        ' key drops into Finaliza.
        Select Case button.Key
            Case "SAI"
                VB6.VB6Methods.Unload6(Me)
                Exit Sub
        End Select

Finaliza:
        Me.MousePointer = VB6.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

ErrorHandler:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Finaliza
    End Sub

    Private Sub Form_Load() Handles MyBase.Load
        Call setaHelpContextID(Me)

        Me.Icon = FMDI.Icon
        Me.Top = 45
        Me.Left = 45

        ' A new report manager replaces the one created by the field initializer before the
        ' preview dimensions are applied.
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR_s77SetRPreviewDim(Report1, "Resumos Contábeis")

        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0")

        ' All six business objects share the same open connection and database class from HSIS, so
        ' they must be bound here before any handler uses them.
        With oCtTrab
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        With oLcCont
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        With oEspPag
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
        End With

        With oParCalc
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        With oMovFHea
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
        End With

        With oMovFDet
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
        End With

        grEspPg.Cols = 3
        ' Visible rows come from the grid height divided by a 235-unit row height, so a height of
        ' 2350 gives 10 rows. CInt rounds fractional results.
        grEspPg.Rows = CInt(grEspPg.Height / 235)

        grEspPg.set_FixedAlignment(0, VB6.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        grEspPg.set_FixedAlignment(1, VB6.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        grEspPg.set_FixedAlignment(2, VB6.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

        grEspPg.set_ColWidth(0, 1200)
        grEspPg.set_ColWidth(1, 5800)
        grEspPg.set_ColWidth(2, 400)

        grCot.Cols = 6
        grCot.Rows = CInt(grCot.Height / 235)

        grCot.set_ColWidth(0, 750)
        grCot.set_ColWidth(1, 3000)
        grCot.set_ColWidth(2, 375)
        grCot.set_ColWidth(3, 1200)
        grCot.set_ColWidth(4, 1200)
        grCot.set_ColWidth(5, 895)

        grCot.set_FixedAlignment(0, VB6.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        grCot.set_FixedAlignment(1, VB6.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        grCot.set_FixedAlignment(2, VB6.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        grCot.set_FixedAlignment(3, VB6.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        grCot.set_FixedAlignment(4, VB6.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
        grCot.set_FixedAlignment(5, VB6.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

        ' Writing to grCot requires setting Row and Col first, then Text; row 0 holds the fixed
        ' header captions.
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

        ' Matching decrement is in Form_Unload.
        I_ProcGeracaoAtivo += 1
    End Sub

    Private Sub Form_Paint() Handles MyBase.Paint
    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        ' Resume Next lets cleanup carry on even if dset or dsettrb was never opened or was
        ' already closed.
        On Error Resume Next
        Me.MousePointer = VB6.VBRUN.MousePointerConstants.vbHourglass

        dset.Close()
        dset = Nothing

        dsettrb.Close()
        dsettrb = Nothing

        Sql = ""

        VB6.VB6ArrayMethods.Erase6(vtCodFolha)
        VB6.VB6ArrayMethods.Erase6(vtDtInicVigencia)
        VB6.VB6ArrayMethods.Erase6(vtDtFimVigencia)
        VB6.VB6ArrayMethods.Erase6(vtTpFol)
        VB6.VB6ArrayMethods.Erase6(vtCaracFolha)

        VB6.VB6ArrayMethods.Erase6(vtCodSubGrupo)
        VB6.VB6ArrayMethods.Erase6(vtCodContaEstrutMestra)
        VB6.VB6ArrayMethods.Erase6(vtPercentual)
        VB6.VB6ArrayMethods.Erase6(vtCodGrupamento)
        VB6.VB6ArrayMethods.Erase6(vtCSGI)
        VB6.VB6ArrayMethods.Erase6(vtCSGF)

        ' Clearing the default instance makes the next access to My.Forms create a fresh form
        ' instead of reusing this disposed one.
        My.Forms.f77GeraIntegracaoCPagarOrig = Nothing

        Me.MousePointer = VB6.VBRUN.MousePointerConstants.vbDefault

        I_ProcGeracaoAtivo -= 1
    End Sub

    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        Select Case Indice
            Case 0
                ' Retorno2 holds the description shown to the user, and Retorno1 holds the code
                ' kept for queries.
                txTpPlano.Text = PL1.Retorno2
                vrTpPlano = PL1.Retorno1

                ' The header is built before the grid is filled, since the grid display follows
                ' the newly chosen plan type.
                Call sMontaCabec()
                Call sMostraGrid()

            Case 1
                vrCodGrupo = PL1.Retorno1
                txDenomGrupo.Text = PL1.Retorno2

        End Select

        Me.MousePointer = VB6.VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        oErr.CR_TrataErros(CodErro, Descricao, vbCritical, "Picklist")
        Me.MousePointer = VB6.VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub grEspPg_DblClick() Handles grEspPg.DblClick

        ' An invalid competence blocks the toggle and sends focus back to the competence field on
        ' the first tab.
        If oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crCompetenciaInvalida Then
            oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompet.SetFocus()
            Exit Sub
        End If
        With grEspPg
            .Col = 0
            ' An empty first column marks a blank padding row, which cannot be toggled.
            If .Text = "" Then
                Exit Sub
            End If

            ' Extending ColSel to the last column selects the whole row before column 2 becomes
            ' current.
            .ColSel = .Cols - 1
            .Col = 2
            Me.MousePointer = VB6.VBRUN.MousePointerConstants.vbHourglass
            ' The mark is detected by comparing picture references, so column 2 toggles between
            ' picOk's image and an empty picture.
            If .CellPicture Is picOk.Picture Then
                .CellPicture = VB6.VB6Methods.LoadPicture6()
            Else
                .CellPicture = picOk.Picture
            End If

            Call sBuscaFolhas()

            Me.MousePointer = VB6.VBRUN.MousePointerConstants.vbDefault
        End With
        ' Returns the current column to 0 so the next double-click starts from the code column.
        grEspPg.Col = 0
    End Sub

    Private Sub txeCompet_KeyPress(ByRef KeyAscii As Short) Handles txeCompet.KeyPress

        ' Only the Enter key commits the value; other keystrokes leave the stored competence
        ' untouched.
        If KeyAscii <> System.Windows.Forms.Keys.Return Then Exit Sub
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            ' With Option Strict Off, the text is implicitly converted to the numeric
            ' llCompetencia, while lsDtCompet keeps the same value as a string.
            llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If

    End Sub
    Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
        ' Same commit as the Enter key, so a competence typed without pressing Enter is still
        ' captured when focus moves.
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If
    End Sub

    ''' <summary>
    ''' Builds the designer controls first, then wraps the option buttons and picklist buttons into
    ''' indexed control arrays.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        opRegAlvo = New VB6.VB6ControlArray(Of VB6.VB6OptionButton)(New VB6.VB6OptionButton() {opRegAlvo_002, opRegAlvo_001, opRegAlvo_000})
        cmdPLst = New VB6.VB6ControlArray(Of VB6.VB6CommandButton)(New VB6.VB6CommandButton() {cmdPLst_000, cmdPLst_001})
        MyBase.ObjectIsInitializing = False
    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal sits in Finally so it still runs if disposing the components container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
