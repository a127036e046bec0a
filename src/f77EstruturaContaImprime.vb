' Builds and runs the accounting-account structure report from a small form with a button bar.
' Clicking print calls sImprime, which reads four edit masks and turns each into a display
' pattern. It then builds a record-selection formula from the two option groups, sets report
' formulas and picks one of two report files before running the report. Form_Load replaces the
' shared Report1 field and sets its preview, and sImprime reconfigures it on every print.
Option Strict Off
Option Explicit On
Partial Friend Class f77EstruturaContaImprime
    Inherits VBLibrary.VB6Form
	''' <summary>
	''' Report manager reused across prints; its selection formula, formulas and file name are set
	''' again on each call to sImprime.
	''' </summary>
	Private Report1 As New CRRelMgr80.CRGerenciadorRelatorios
	''' <summary>
	''' Layout choice: index 0 sends the mask and budget-account formulas, and index 1 adds the
	''' cost-centre company filter.
	''' </summary>
	Public opRel As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	''' <summary>
	''' Scope choice: index 0 selects by company only, and otherwise the selection is also limited
	''' to the chart of accounts F_ctbCodPlanoContas.
	''' </summary>
	Public optOpc As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		InitializeComponents()
	End Sub
	
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub InitializeComponents()
		Me.ObjectIsInitializing = True
		InitializeComponent()
		opRel = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {opRel_001, opRel_000})
		optOpc = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {optOpc_001, optOpc_000})
		Me.ObjectIsInitializing = False
	End Sub
	
	''' <summary>
	''' Masks 16, 10 and 17 are required. A positive return from any of those lookups shows a
	''' message and ends the method before anything is printed.
	''' </summary>
	Private Sub sImprime()
		On Error GoTo TrataErro
		
		Dim iCon As Short
		Dim sMascContaUsuarioExt As String
		Dim sMascContaUsuario As String
		Dim sMaskEditCta As String
		Dim sMaskEditCCu As String
		Dim sMascPadraoPartidas As String
		Dim sMaskParamCta As String
		
		Dim sMaskEditCCtDet As String
		Dim sMaskEditCCtExp As String
		Dim sMascCCtDetExt As String
		Dim sMascCCtDetUsr As String
		Dim sMascCCtExpUsr As String
		Dim sMascCCtExpExt As String
		
		Dim sSelFormula As String
		
		CR77LibRelats.CR_s77SetRPreviewDim(Report1, "Estrutura da Contabilização")
		
		If CR77Lib.oModObj.CR_fGetMascEdicao(16, "global", sMaskEditCta, sMascContaUsuarioExt) > 0 Then
			VBLibrary.VB6Methods.MsgBox6("Não há máscara de edição para a Conta Contábil Mestra!", MsgBoxStyle.Critical, "Crítica")
			Exit Sub
		End If
		If CR77Lib.oModObj.CR_fGetMascEdicao(10, "global", sMaskEditCCu, sMascContaUsuario) > 0 Then
			CR77Lib.oErr.CR_Msg(36, vbInformation, "Crítica")
			Exit Sub
		End If
		
		If CR77Lib.oModObj.CR_fGetMascEdicao(17, "global", sMaskEditCCtDet, sMascCCtDetExt) > 0 Then
			VBLibrary.VB6Methods.MsgBox6("Não há máscara de edição para a Conta Contábil!", MsgBoxStyle.Critical, "Crítica")
			Exit Sub
		End If
		' The exported account's mask (18) is optional: without it its pattern stays empty.
		CR77Lib.oModObj.CR_fGetMascEdicao(18, "global", sMaskEditCCtExp, sMascCCtExpExt)
		
		'--- Máscara de cta mestra externa...
		
		For iCon = 1 To 30
			' Each mask loop reads at most 30 characters. A space ends the pattern, '@' becomes X,
			' a backslash is dropped and anything else is copied, so "@@.@@\-@ " yields "XX.XX-X".
			Select Case Mid(sMascContaUsuarioExt, iCon, 1)
				Case Chr(32)
					Exit For
				Case Chr(64)
					sMaskParamCta = sMaskParamCta & "X"
				Case Chr(92)
				Case Else
					sMaskParamCta = sMaskParamCta & Mid(sMascContaUsuarioExt, iCon, 1)
			End Select
		Next 
		'--- Máscara de c custo externa...
		For iCon = 1 To 30
			Select Case Mid(sMascContaUsuario, iCon, 1)
				Case Chr(32)
					Exit For
				Case Chr(64)
					sMascPadraoPartidas = sMascPadraoPartidas & "X"
				Case Chr(92)
				Case Else
					sMascPadraoPartidas = sMascPadraoPartidas & Mid(sMascContaUsuario, iCon, 1)
			End Select
		Next 
		'--- Máscara de conta detalhe externa...
		For iCon = 1 To 30
			Select Case Mid(sMascCCtDetExt, iCon, 1)
				Case Chr(32)
					Exit For
				Case Chr(64)
					sMascCCtDetUsr = sMascCCtDetUsr & "X"
				Case Chr(92)
				Case Else
					sMascCCtDetUsr = sMascCCtDetUsr & Mid(sMascCCtDetExt, iCon, 1)
			End Select
		Next 
		
		'--- Máscara de conta exportada externa...
		For iCon = 1 To 30
			Select Case Mid(sMascCCtExpExt, iCon, 1)
				Case Chr(32)
					Exit For
				Case Chr(64)
					sMascCCtExpUsr = sMascCCtExpUsr & "X"
				Case Chr(92)
				Case Else
					sMascCCtExpUsr = sMascCCtExpUsr & Mid(sMascCCtExpExt, iCon, 1)
			End Select
		Next 
		
		' The hourglass is set only after every mask is read, so the early exits above leave the
		' pointer unchanged.
		Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.Hourglass
		
		Report1.LogOnServer(CR77Lib.CR_oRegConexao.FonteDados, CR77Lib.CR_oRegConexao.UserID, CR77Lib.CR_oRegConexao.UserPWD)
		' Both branches add the same filter, keeping accounts whose organisational code is '000'
		' or the logged-in company's code.
		If optOpc(0).Value Then
			sSelFormula = "{CONTA_ESTRUTURA.cstCodEmpresa} = '" & CR77Lib.P_EmpPlnContbl & "'"
			sSelFormula = sSelFormula & " AND {CONTA_CONTABIL.ccoCaracOrgEmpresa} IN ['000', '" & CR77LibLogin.HSIS.CodEmpresa & "']"
		Else
			sSelFormula = "{CONTA_ESTRUTURA.cstCodEmpresa} = '" & CR77Lib.P_EmpPlnContbl & "' and {CONTA_ESTRUTURA.cstCodPlanoContas} = '" & F_ctbCodPlanoContas & "'"
			sSelFormula = sSelFormula & " AND {CONTA_CONTABIL.ccoCaracOrgEmpresa} IN ['000', '" & CR77LibLogin.HSIS.CodEmpresa & "']"
		End If
		' Cost-centre rows pass when their company is null, blank or equal to P_EmpCCusto, so
		' accounts without a cost centre still appear.
		If opRel(1).Value Then
			sSelFormula = sSelFormula & " AND (IsNull({CENTRO_CUSTO.CCUCODEMPRESA}) OR Trim({CENTRO_CUSTO.CCUCODEMPRESA})='' OR {CENTRO_CUSTO.CCUCODEMPRESA}='" & CR77Lib.P_EmpCCusto & "')"
		End If
		Report1.SelectionFormula = sSelFormula
		
		' Formula slot 0 always carries the company name, with single quotes doubled so the string
		' literal stays intact.
		Report1.SetFormula("NomEmpr= '" & Replace(CR77LibLogin.HSIS.NomeEmpresa, "'", "''") & "'", 0)
		' Slots 1 to 5 are filled only for the first layout. The four patterns go to slots 1–4,
		' and slot 5 is 1 when P_CstGlb is "CST0002", else 0.
		If opRel(0).Value Then
			Report1.SetFormula("maskImpCtaEstrut= '" & sMaskParamCta & "'", 1)
			Report1.SetFormula("maskImpCCu= '" & sMascPadraoPartidas & "'", 2)
			Report1.SetFormula("maskImpCtaDet= '" & sMascCCtDetUsr & "'", 3)
			Report1.SetFormula("maskImpCtaExp= '" & sMascCCtExpUsr & "'", 4)
		End If
		If opRel(0).Value Then
			If P_CstGlb = "CST0002" Then
				Report1.SetFormula("IdContaOrcam= 1", 5)
			Else
				Report1.SetFormula("IdContaOrcam= 0", 5)
			End If
		End If
		
		' The layout choice also picks the report file, "rrctes" or "rrctrs", resolved to a full
		' name by CR_f76MontaNomeExterno.
		If opRel(0).Value Then
			Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrctes", False, 0)
		Else
			Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrctrs", False, 0)
		End If
		
		' A failed Action returns False rather than raising, so its error is shown here and not by
		' TrataErro.
		If Not Report1.Action(1) Then
			CR77Lib.oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
		End If
		
Saida: 
		Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.Default
		Exit Sub
' Any run-time error in the method lands here, and Resume Saida then resets the pointer so the
' form is not left busy.
TrataErro: 
		CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Impressão", 0)
		Resume Saida
	End Sub
	
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
		On Error GoTo TrataErro
		' Keys other than "SAI" and "IMPRIME" fall through to Saida and only reset the pointer.
		Select Case button.Key
			Case "SAI"
				' Leaves right after unloading, so the pointer is not touched on a form that is
				' closing.
				Call VBLibrary.VB6Methods.Unload6(Me)
				Exit Sub
			Case "IMPRIME"
				Call sImprime()
		End Select
Saida: 
		Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.Default
		Exit Sub
TrataErro: 
		CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
		Resume Saida
	End Sub
	
	Private Sub Form_Load() Handles MyBase.Load
		CR77Lib.setaHelpContextID(Me)
		Me.Icon = CR77LibView.FMDI.Icon
		CR77LibView.CR_s76CenterForm(Me)
		' Replaces the instance created by the field initializer, so the preview settings below
		' apply to a new manager on each load.
		Report1 = New CRRelMgr80.CRGerenciadorRelatorios
		CR77LibRelats.CR_s77SetRPreviewDim(Report1, "Estrutura da Contabilização")
		
		'--- Cria barra de botões do formulário...
		
		CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
		' Sets up the toolbar buttons whose keys CRTBAR1_Clicado dispatches on.
		CRTBAR1.CR_SetBarra("0000001")
	End Sub
	
	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
	End Sub
End Class
