' Prints the accounting grouping report for the current companies. Form_Load prepares the report
' manager and toolbar, and reads the code fields of f77GrupoContabil to decide whether the
' filtered option is available. The print button calls sImprime, which builds a display mask, logs
' on, sets the selection and formulas, then runs the report. Errors are shown through oErr and the
' pointer is restored.
Option Strict Off
Option Explicit On
Imports VBLibrary
Imports CRRelMgr80
Friend Class f77GrupoContabilImprime
    Inherits VB6Form
	
	Private Report1 As New CRGerenciadorRelatorios
	
	Private Sub sImprime()
		Dim iIndice As Short
		Dim iMasc As String = ""
		Dim sMask As String = ""
		Dim sMaskExtenso As String = ""
		
		On Error GoTo L1
		
		Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
		
		'máscaras de edição
		If oModObj.CR_fGetMascEdicao(16, "global", sMask, sMaskExtenso) > 0 Then
			iIndice = VB6Methods.MsgBox6("Não há máscara de edição para a Conta Contábil Mestra!", MsgBoxStyle.Critical, "Crítica")
			Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
			Exit Sub
		End If
		
		' Converts up to 30 mask characters: '@' becomes 'X', a backslash is dropped, a space ends
		' the mask and any other character is kept, so '@@.@@\-@' gives 'XX.XX-X'.
		For iIndice = 1 To 30 'cria máscara de formatação de acordo com masc. de edição
			Select Case Mid(sMaskExtenso, (iIndice), 1)
				Case " "
					Exit For 
				Case "@"
					iMasc = iMasc & "X"
				Case "\"
					'não faz nada
				Case Else
					iMasc = iMasc & Mid(sMaskExtenso, (iIndice), 1)
			End Select
		Next iIndice
		
		Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
		
		' The first option filters only by the two company codes; otherwise the plan code and the
		' unquoted numeric group code from f77GrupoContabil narrow the selection further.
		If optOpc(0).Value = True Then
			Report1.SelectionFormula = "{GRUPAMENTO_CONTABILIZACAO.gcoCodEmpresa} = '" & (P_EmpRubrica) & "' AND {CONTA_CONTABIL.ccoCodEmpresa} = '" & (P_EmpPlnContbl) & "'"
		Else
			Report1.SelectionFormula = "{GRUPAMENTO_CONTABILIZACAO.gcoCodEmpresa} = '" & (P_EmpRubrica) & "' AND {CONTA_CONTABIL.ccoCodEmpresa} = '" & (P_EmpPlnContbl) & "' and {GRUPAMENTO_CONTABILIZACAO.gcoCodPlanoContas} = '" & f77GrupoContabil.txCodPlanoContas.Text & "' and {GRUPAMENTO_CONTABILIZACAO.gcoCodGrupo} = " & f77GrupoContabil.txCodGrupo.Text
		End If
		
		' Quotes in the company name are doubled so the formula's string literal stays valid.
		Report1.SetFormula("NomEmpr= '" & Replace(HSIS.NomeEmpresa, "'", "''") & "'", 0)
		Report1.SetFormula("maskImpCtaEstrut= '" & iMasc & "'", 1)
		
		Report1.ReportFileName = CR_f76MontaNomeExterno("rrgrct", False, 0)
		If Not Report1.Action(1) Then
			iIndice = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
		End If
		
L0: 
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
L1: 
		iIndice = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Impressão", 0)
		Resume L0
	End Sub
	
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
		
		On Error GoTo L3
		
		Select Case button.Key
			Case "SAI"
				VB6Methods.Unload6(Me)
				Exit Sub
			Case "IMPRIME"
				sImprime()
		End Select
		
L2: 
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
L3: 
		Dim iIndice As Short
		iIndice = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
		Resume L2
	End Sub
	
	Private Sub Form_Load() Handles MyBase.Load
        setaHelpContextID(Me)
        CR_s76CenterForm(Me)
		
		'constroi objeto para fazer parte da interface do app com o software stylewriter
		Report1 = New CRGerenciadorRelatorios
		CR_s77SetRPreviewDim(Report1, "Contabilização das Rubricas")
		
		'Apresenta CRTBAR1
		'se foi validada como opção no menu
		CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
		CRTBAR1.CR_SetBarra("0000001")
		
		'testa se os campos do plano contábil estão em branco para habilitar somente a opçao 'Todos'
		If f77GrupoContabil.txCodPlanoContas.Text = " " Or f77GrupoContabil.txCodGrupo.Text = " " Then
			optOpc(1).Enabled = False
		End If
	End Sub
	
	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
	End Sub
End Class
