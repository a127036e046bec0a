' Fills the three-column flex grid grEspPg with payment species read through oEspPag, keeping only
' records whose CodPlanoContas equals the form field vrTpPlano, so vrTpPlano must be set before
' sMostraGrid runs. sMostraGrid first rebuilds the header through sMontaCabec, then walks the
' record set from MontaSet with LeProximo until Retorno turns nonzero, writing one row per match
' and growing the grid when it runs out of rows.
Imports VB = Microsoft.VisualBasic
Imports VBLibrary

Partial Friend Class f77GeraIntegracaoCPagarNew
    Inherits VBLibrary.VB6Form

    Dim lsDtCompet As String = ""
    Dim lsDtCompetF As String = ""
    ''' <summary>
    ''' Filter value compared against each species' CodPlanoContas in sMostraGrid; while it is empty
    ''' only species with an empty plan code are shown.
    ''' </summary>
    Dim vrTpPlano As String = ""
    Dim Sql As String = ""

    Dim sCodLotacGer As String = ""
    Dim sCodCCustoGer As String = ""
    Dim sTipoSalario As String = ""
    Dim sCodRecebimento As String = ""
    Dim sTipoPessoa As String = ""
    Dim sCodMaoObra As String = ""
    Dim sCodTime As String = ""

    Dim vrTpPlanoUtl As String = ""

    Dim oCtTrab As New o77CtblTrabPrjAtvCPag
    Dim oLcCont As New o77LctoCPagar
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    Dim oEspPag As New o77EspeciePagto

    Dim HoraChave As String = ""

    Dim oParCalc As New o77ParametroCalculo
    Dim oMovFHea As New o77MovFinHeader
    Dim oMovFDet As New o77MovFinDetalhe

    'Exigido pelo Windows Form Designer

    Private Sub sMontaCabec()
        grEspPg.Clear()
        ' Rows drops to 1 to discard every data row, then goes to 20 so 19 blank data rows sit
        ' under the fixed header row 0.
        grEspPg.Rows = 1
        grEspPg.Cols = 3
        grEspPg.Rows = 20
        grEspPg.FixedAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grEspPg.FixedAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grEspPg.FixedAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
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
    Private Sub sMostraGrid()
        On Error GoTo Trata_Erro
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        Call sMontaCabec()
        Dim f As Short
        Dim i As Short
        With oEspPag
        .CodEmpresa = "000"
        .TotalSet = True
        .EspHabilitado = True
        .MontaSet()
        ' A nonzero Retorno straight after MontaSet leaves the grid with only the header and blank
        ' rows.
        If .Retorno <> 0 Then
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If
        ' f is the next grid row to fill, starting below the header.
        f = 1
        Do While .Retorno = 0
            If .CodPlanoContas = vrTpPlano Then
                grEspPg.Row = f
                grEspPg.Col = 0
                grEspPg.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                grEspPg.Text = .CodEspecie
                grEspPg.Col = 1
                grEspPg.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                grEspPg.Text = .Denominacao
                grEspPg.Col = 2
                grEspPg.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                grEspPg.CellPicture = VBLibrary.VB6Methods.LoadPicture6(Nothing, Nothing, Nothing, Nothing, Nothing)
                f = f + 1
                ' With 20 rows (indices 0 to 19), the 19th match moves f to 20, so Rows becomes 21
                ' and the next match has a row to write into.
                If f > grEspPg.Rows - 1 Then
                    grEspPg.Rows = f + 1
                End If
            End If
            .LeProximo()
        Loop
        End With
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
Trata_Erro:
        ' A return of 5 from CR_TrataErros resumes at the statement after the failing one; any
        ' other value restores the cursor and leaves.
        i = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Mostra Grid")
        If i = 5 Then
            Resume Next
        End If
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

#Region "Código gerado pelo Windows Form Designer"
    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'É possível modificá-lo usando o Windows Form Designer. 
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        Call Me.InitializeComponent()
        Me.opRegAlvo = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {Me.opRegAlvo_002, Me.opRegAlvo_001, Me.opRegAlvo_000})
        Me.cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {Me.cmdPLst_000, Me.cmdPLst_001})
        MyBase.ObjectIsInitializing = False
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region
End Class
