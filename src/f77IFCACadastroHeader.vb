' Lists eight auxiliary registration tables in a grid and opens the detail form for the one the
' user picks. Form_Load fills two parallel arrays of table codes and display names, and
' sMostraGrid writes the names into grid rows 1 to 8, so a grid row number doubles as the array
' index. Clicking or double-clicking a row, or pressing cmdCaract, copies that row's code and name
' into CTLib and shows the detail form modally. Closing this form also unloads the detail form.
Partial Friend Class f77IFCACadastroHeader
    Inherits VBLibrary.VB6Form
    Dim lsUsrPrivInd As String = ""
    ''' <summary>
    ''' Indexed by grid row, so element 0 stays empty because row 0 is the header.
    ''' </summary>
    Dim vtCodTabelas() As String
    Dim vtDenTabelas() As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        MyBase.ObjectIsInitializing = False
    End Sub
	
	Private Sub cmdCaract_Click() Handles cmdCaract.Click
	' Seta cursor para mouse do tipo "Aguardando"
    On Error Resume Next
	' The grid may show blank filler rows past row 8, so those rows exit here, before the
	' hourglass cursor is set.
	If grCot.Row > UBound(vtCodTabelas) Then Exit Sub
	MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
	
	' Seleciona qual tabela auxiliar deve ser carregada na tela para cadastro
    CTLib.CT_CodTabela = vtCodTabelas(grCot.Row)
	CTLib.CT_DenTabela = vtDenTabelas(grCot.Row)
	
	' The 1 makes the form modal, so the lines below run only after the detail form closes.
	f77IFCACadastroDetalhe.Show(1, Nothing)
	
	' Aguarda liberação da sub-rotina
	VBLibrary.VB6Methods.DoEvents6()
	
	' Atualiza layout da tela
	Refresh()
	
	' Seta cursor para mouse do tipo Default
	MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
End Sub
	
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
    On Error GoTo LocalErr
	
	Select Case button.Key
		
		Case "SAI"
			' Finaliza Form de Cadastro
			VBLibrary.VB6Methods.Unload6(Me)
			
	End Select
	
LocalExit:
	Exit Sub
	
LocalErr: 
	' Shows the error, then leaves through LocalExit.
	CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
	Resume LocalExit
	
End Sub
	
	Private Sub Form_Load() Handles MyBase.Load
	
  CR77Lib.setaHelpContextID(Me)
	Me.Icon = CR77LibView.FMDI.Icon
	Me.Left = 45
	Me.Top = 45
	
	CRTBAR1.CR_MostraTitulo((CR77LibLogin.HSIS.MostraTituloTBar))
	
	' Seta todos os botões disponíveis
	CRTBAR1.CR_SetBarra(("0000000"))
	
	' Configura privilegio de acesso
    lsUsrPrivInd = CTLib.PE_Priv.CadAux
	
	' ReDim to 8 gives indices 0 to 8, which matches grid rows 1 to 8 under the header.
	ReDim vtCodTabelas(8)
	ReDim vtDenTabelas(8)
	vtCodTabelas(1) = "FIN_AUTPAGTIT"
	vtDenTabelas(1) = "Autorizadores de Pagamentos de Títulos"
	vtCodTabelas(2) = "FIN_STATUSTIT"
	vtDenTabelas(2) = "Status dos Títulos a Pagar"
	vtCodTabelas(3) = "FIN_FORMAPAGTIT"
	vtDenTabelas(3) = "Formas de Pagamento dos Títulos"
	vtCodTabelas(4) = "FIN_FORNECFIN"
	vtDenTabelas(4) = "Fornecedores para o Financeiro"
	vtCodTabelas(5) = "FIN_NATDESPESA"
	vtDenTabelas(5) = "Natureza das Despesas"
	vtCodTabelas(6) = "FIN_SERIEPAGTO"
	vtDenTabelas(6) = "Séries de Pagamento"
	vtCodTabelas(7) = "FIN_SIGLAREAGER"
	vtDenTabelas(7) = "Siglas de Área Geradoras"
	vtCodTabelas(8) = "FIN_SIGLPAGTIT"
	vtDenTabelas(8) = "Siglas de Pagamentos dos Títulos"
	
	grCot.Cols = 2
	' Sizes the grid to fill its height; for example, a height of 2300 gives 10 rows.
	grCot.Rows = CInt(grCot.Height / 230)
	grCot.set_FixedAlignment(0, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
	grCot.set_ColWidth(0, 500)
	grCot.set_FixedAlignment(1, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
	grCot.set_ColWidth(1, 6500)
	grCot.Row = 0
	grCot.Col = 0
	grCot.Text = "#"
	grCot.Col = 1
	grCot.Text = "Cadastros Auxiliares"
	sMostraGrid()
End Sub
	
	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
	
	' Atribui descarregar Form de Cadastro
	MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
On Error Resume Next
	' Errors are ignored here, so unloading goes on even if this call fails.
	VBLibrary.VB6Methods.Unload6(f77IFCACadastroDetalhe)
	MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
End Sub
	
	Private Sub grCot_Click() Handles grCot.Click
	grCot.col = 0
	' Filler rows have an empty number column, so selecting one disables the button; a filled row
	' extends the selection across both columns.
	If Trim(grCot.Text) = "" Then
		cmdCaract.Enabled = False
	Else
		cmdCaract.Enabled = True
		grCot.ColSel = grCot.Cols - 1
	End If
End Sub
	
	Private Sub sMostraGrid()
Dim iLin As Short
	' Seta cursor para mouse do tipo "Aguardando"
	On Error GoTo LocalErr
	MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
	
	With grCot
		' Setting Rows to 1 clears the old data rows before resizing; for example, a height of
		' 2350 gives 10 rows.
		.Rows = 1
		.Rows = CInt(.Height / 235)
	End With
	
	For iLin = 1 To 8
		' Adds a row when the grid is too short to hold all eight tables.
		If iLin > grCot.Rows - 1 Then
			grCot.Rows = iLin + 1
		End If
		grCot.Row = iLin
		grCot.col = 0
		grCot.set_ColAlignment(0, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
		' The row number written here is the text that the click handlers test for emptiness.
		grCot.Text = iLin
		grCot.col = 1
		grCot.set_ColAlignment(1, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftTop)
		grCot.Text = vtDenTabelas(iLin)
	Next iLin
	
LocalExit:
	' Seta cursor para mouse do tipo Default
	MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
	Exit Sub
	
LocalErr: 
	CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Exibição da Tela", 0)
	Resume LocalExit
	Resume
	
End Sub
	
	Private Sub grCot_DblClick() Handles grCot.DblClick
	grCot.col = 0
	' Uses the same emptiness test as a single click, then reuses the button handler.
	If Trim(grCot.Text) = "" Then Exit Sub
	cmdCaract_Click()
End Sub
End Class
