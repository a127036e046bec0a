' Drives the variable-movement apportionment form, which works either by Lotação or by GPS. On
' load it reads an option from module 6 to pick the method, adjusts captions and controls to
' match, and lays out the grCot grid. The picklist PL1 returns selections through PL1_Change,
' which fills the lotação, subdivision and index fields and enables the options that depend on
' them. The competence box gates the report and generation buttons. I_ProcGeracaoAtivo is raised
' on load and lowered on unload, so the two handlers must stay paired.
Imports VBLibrary
Imports VBLibrary.VBRUN
Imports VBLibrary.VB6Methods
Imports CRLib80.CRBiblioteca

Partial Friend Class f77RateioLotacao
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Competence as typed text, kept alongside the integer llCompetencia and set together with it
    ''' in txeCompet_LostFocus.
    ''' </summary>
    Dim lsDtCompet As String = ""
    Dim Sql As String = ""

    ''' <summary>
    ''' Code of the lotação or GPS chosen in the picklist; it is cleared only in the field, not
    ''' here, when the choice is undone.
    ''' </summary>
    Dim sLotac As String = ""
    '
    '- Rotina do Crystal
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios

    'A chamada ao Windows Form Designer é necessária ao Windows Form Designer.

    '+---------------------------------------------------------------------------+
    Private Sub Form_Load() Handles MyBase.Load
        '
        setaHelpContextID(Me)

        Me.Icon = FMDI.Icon
        Me.Top = 45
        Me.Left = 200
        '-
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR_s77SetRPreviewDim(Report1, "Rateio (Movimento Variável) ")
        SSTab1.TabEnabled(1) = False 'Manutencao
        '
        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0000002")
        '
        With oOpcMgr
            .CR_NroModulo = 6
            ' Option 8 of module 6 selects the apportionment method: exactly "1" means Lotação,
            ' and any other value, including empty, falls to GPS.
            I_sArgRet = .CR_GetValorOpcao(8)
            If I_sArgRet = "1" Then
                iMetodoRateio = 1 ' Lotação
            Else
                iMetodoRateio = 2 ' GPS
            End If
            '
            .CR_NroModulo = HSIS.NroModulo
            ' The module number is set back to HSIS.NroModulo before this read, so it and later
            ' option reads on the shared oOpcMgr use the system's own module rather than 6.
            I_sArgRet = .CR_GetValorOpcao(0)
        End With
        'Lotação
        If iMetodoRateio = 1 Then
            lblTitulo.Caption = lblTitulo.Caption & "   *** Lotação ***"
            lblLotGps.Caption = "Lotação"
            opRes(2).Caption = "Lotação"
            optOpc(2).Caption = "Lotação Específica"
            frEstrLotacao.Enabled = True
            cmdFolhaResumo.Visible = True
            cmdReciboPagto.Visible = True
            'GPS
        Else
            lblTitulo.Caption = lblTitulo.Caption & "   *** GPS ***"
            lblLotGps.Caption = "GPS"
            opRes(2).Caption = "GPS"
            optOpc(2).Caption = "GPS Específica"
            ' GPS has no stratification choice, so the first structure option is forced and its
            ' frame is locked.
            opEstrLot(0).Value = True
            frEstrLotacao.Enabled = False
            cmdFolhaResumo.Visible = True 'Visível, porém, não gera mais. Feito apenas para os setores de RH terem mais tempo para implantar o SRH
            cmdReciboPagto.Visible = True 'Visível, porém, não gera mais. Feito apenas para os setores de RH terem mais tempo para implantar o SRH
        End If
        'INFORMACOES COTACAO
        grCot.Rows = CInt(grCot.Height / 235)
        grCot.Cols = 6
        '
        grCot.ColWidth(0) = 750
        grCot.ColWidth(1) = 4120
        grCot.ColWidth(2) = 375
        grCot.ColWidth(3) = 1245 'Inic. Vig.
        grCot.ColWidth(4) = 1245 'Fim Vig.
        grCot.ColWidth(5) = 895  'Carac

        grCot.FixedAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(3) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(4) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
        grCot.FixedAlignment(5) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom

        grCot.Row = 0
        grCot.Col = 0 : grCot.Text = "Folha"
        grCot.Col = 1 : grCot.Text = "Denominação"
        grCot.Col = 2 : grCot.Text = "?"
        grCot.Col = 3 : grCot.Text = "Inic. Vig."
        grCot.Col = 4 : grCot.Text = "Fim Vig."
        grCot.Col = 5 : grCot.Text = "Carac."
        '
        '+-----------------+
        '| Filiais da VPN. |
        '+-----------------+
        oModObj.CR_sCarregaFiliais(cbFilial, 0)
        opEstrLot(0).Value = True
        ' This counter marks a generation screen as open; Form_Unload undoes it.
        I_ProcGeracaoAtivo += 1
    End Sub
    '+---------------------------------------------------------------------------+
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        ' Errors are ignored so that each recordset close still runs when an earlier one is
        ' already closed or Nothing, and the counter below is always decremented.
        On Error Resume Next
        Me.MousePointer = MousePointerConstants.vbHourglass

        dset.Close()
        dset = Nothing
        '
        dsetmov.Close()
        dsetmov = Nothing
        '
        dsetmvc.Close()
        dsetmvc = Nothing
        '
        dsetmvl.Close()
        dsetmvl = Nothing
        '
        Sql = ""
        '
        Me.MousePointer = MousePointerConstants.vbDefault

        I_ProcGeracaoAtivo -= 1
    End Sub

    Private Sub grCot_Click() Handles grCot.Click
        grCot.Col = 0
        ' Only rows with a payroll number in column 0 can be toggled, so the blank filler rows
        ' ignore clicks.
        If grCot.Text <> "" Then
            grCot.Col = 2 ' Cotação
            ' Column 2 works as a check mark. The picture is compared by reference, so a second
            ' click on a marked cell removes the mark and returns early instead of setting it
            ' again.
            If grCot.CellPicture Is picOk.Picture Then
                grCot.CellPicture = LoadPicture6()
                Exit Sub
            End If
            grCot.CellPicture = picOk.Picture
        End If
    End Sub
    '+---------------------------------------------------------------------------+
    Private Sub optOpc_Click(ByRef Index As Short)
        'Todos
        If optOpc(0).Value = True Then
            opRes(0).Enabled = True
            opRes(1).Enabled = True
            opRes(2).Enabled = True
            opRes(0).Value = True
            'Só valor
        ElseIf optOpc(1).Value = True Then
            opRes(0).Enabled = False
            opRes(1).Enabled = True
            opRes(2).Enabled = True
            opRes(1).Value = True
            'Estratificado
        Else
            opRes(0).Enabled = False
            opRes(1).Enabled = False
            opRes(2).Enabled = True
            opRes(2).Value = True
        End If
    End Sub
    '+------------------------------------------------------------------------+
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        '
        If Not Status Then
            'Limpa
            If Indice = 0 Then '  Lotação ou GPS
                optOpc(2).Enabled = False
                txNomeLotacao.Text = ""
            ElseIf Indice = 2 Then
                txCodIndic.Text = ""
                txNomeIndic.Text = ""
                cmdCotacao.Enabled = False
                txeDataCotac.Text = ""
                txValorCotac.Text = ""
                txMultiplCotac.Text = ""
                txDivisCotac.Text = ""
            End If

            Me.MousePointer = MousePointerConstants.vbDefault
            Exit Sub
        End If
        '
        Select Case Indice
            Case 0   '  Lotação ou GPS
                sLotac = PL1.Retorno1
                txNomeLotacao.Text = PL1.Retorno2
                optOpc(2).Enabled = True
                '
            Case 1
                ' CShort throws unless Retorno1 is numeric and within the Short range.
                nroPrm = CShort(PL1.Retorno1)
                txSubDvLot.Text = PL1.Retorno2
                '
            Case 2  ' Seleciona Índice
                txCodIndic.Text = PL1.Retorno1
                txNomeIndic.Text = PL1.Retorno2
                cmdCotacao.Enabled = True
        End Select
        Me.MousePointer = MousePointerConstants.vbDefault

    End Sub

    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        '
        oErr.CR_TrataErros(CodErro, Descricao, vbCritical + vbOKOnly, "Picklist")
        Me.MousePointer = MousePointerConstants.vbDefault
    End Sub

    Private Sub txeCompet_Change() Handles txeCompet.Change
        ' está vazio
        If GetTextBoxValue(txeCompet) = "" Then
            SSTab1.TabEnabled(1) = False
            cmdImprime.Enabled = False
            cmdFolhaResumo.Enabled = False
            cmdReciboPagto.Enabled = False
            cmdGeraRateio.Enabled = False
            With grCot
                .Rows = 1
                .Rows = CInt(.Height / 230)
            End With
        End If
    End Sub

    Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
        If GetTextBoxValue(txeCompet) <> "" Then
            ' CInt throws if the text is not numeric. An empty box resets both the integer and the
            ' text form to their blank values.
            llCompetencia = CInt(GetTextBoxValue(txeCompet))
            lsDtCompet = GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_000, cmdPLst_001, cmdPLst_002})
        opEstrLot = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opEstrLot_000, opEstrLot_001})
        optOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {optOpc_000, optOpc_001, optOpc_002})
        opRes = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opRes_000, opRes_001, opRes_002})
        MyBase.ObjectIsInitializing = False
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Designer components are disposed only on an explicit dispose; the base Dispose runs
            ' in every case.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
