' Sets up and drives the selection side of an accounting-generation screen. On load it reads a
' default plan type and rubric group from system parameters and fills the payroll-type and company
' lists. It also builds the grid `grCot`, whose column 3 holds a check picture per row. One
' picklist, `PL1`, serves four buttons: `cmdPlst_Click` sets its query per index, and `PL1_Change`
' writes the chosen code and name back into the form fields (`vrTpPlano`, `vrCodGrupo`,
' `vrTpPlanoAux`, `txGrupo`). The competence typed in `txeCompet` is copied into `llCompetencia`
' and `lsDtCompet` on focus loss, and `fGetDescrComplHist` later reads `lsDtCompet`.
' `I_ProcGeracaoAtivo` goes up in `Form_Load` and down in `Form_Unload`.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports VBRUN = VBLibrary.VBRUN

Partial Friend Class f77GeraContabilizacaoNew
	Inherits VBLibrary.VB6Form

	''' <summary>
	''' Returns an empty string when no row matches, when a query or field error occurs, or when the
	''' code is not 1 and the client is not CST0166; only the two cases below give text.
	''' </summary>
	Private Function fGetDescrComplHist(pCodComplHist As String) As String
		
		Dim sSql As String
		Dim rdLocal As ADODB.Recordset
		
		sSql = ""
		
		On Error GoTo Err_Executar
		
		' The company code is quoted but `pCodComplHist` is appended bare, so it must be numeric
		' text. An empty or non-numeric value makes the query fail, and the error handler then
		' returns "".
		sSql = "SELECT * FROM COMPL_HISTORICO WHERE cplCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "' and cplCodComplHistorico = " & pCodComplHist
		
		rdLocal = HSIS.BDConexao.Execute(sSql, , 0)
		
		If rdLocal.EOF Then
			fGetDescrComplHist = ""
		Else
			If rdLocal.Fields("cplCodComplHistorico").Value = 1 Then
				' Builds the text from `lsDtCompet`, which `txeCompet_LostFocus` fills. For
				' example, "202403" gives Right 2 = "03" and Left 4 = "2024", so "03/2024".
				fGetDescrComplHist = VB.Right(lsDtCompet, 2) & "/" & VB.Left(lsDtCompet, 4)
			ElseIf HSIS.CustomID = "CST0166" Then 
				' The "" & prefix turns a Null `cplComplemento` into an empty string instead of
				' raising an error.
				fGetDescrComplHist = "" & rdLocal.Fields("cplComplemento").Value
			Else
				fGetDescrComplHist = ""
			End If
		End If
		
Exit_Function: 
		' `rdLocal` stays Nothing when `Execute` itself failed, so it is closed only when a
		' recordset was actually returned.
		If Not rdLocal Is Nothing Then
			rdLocal.Close()
		End If
		rdLocal = Nothing
		sSql = ""
		Exit Function
		
Err_Executar: 
		fGetDescrComplHist = ""
		Resume Exit_Function
		
	End Function
	
	''' <summary>
	''' Looks up the denomination of an accounting history code for the chart-of-accounts company.
	''' It returns "" when no row matches or any query or field error occurs.
	''' </summary>
	Private Function fGetDescrHist(pCodHist As String) As String
		
		Dim sSql As String
		Dim rdLocal As ADODB.Recordset
		
		sSql = ""
		
		On Error GoTo Err_Executar
		
		sSql = "SELECT * FROM HISTORICO_CONTABIL WHERE hisCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "' and hisCodHistorico = " & pCodHist
		
		rdLocal = HSIS.BDConexao.Execute(sSql, , 0)
		
		If rdLocal.EOF Then
			fGetDescrHist = ""
		Else
			' Unlike the complement lookup, there is no "" & guard here. A Null denomination makes
			' this assignment fail, and the handler turns that into "".
			fGetDescrHist = rdLocal.Fields("hisDenominacao").Value
		End If
		
Exit_Function: 
		If Not rdLocal Is Nothing Then
			rdLocal.Close()
		End If
		rdLocal = Nothing
		sSql = ""
		Exit Function
		
Err_Executar: 
		fGetDescrHist = ""
		Resume Exit_Function
		
	End Function
	
	''' <summary>
	''' Configures the shared picklist `PL1` for the clicked button. `Indice` is stored so that
	''' `PL1_Change` knows which field the result belongs to.
	''' </summary>
	Private Sub cmdPlst_Click(ByRef Index As Short)
		
		MousePointer = VBRUN.MousePointerConstants.vbHourglass
		PL1.DBClasse = HSIS.BDClasse
		PL1.DBConexao = HSIS.BDConexao
		
		PL1.Tipo = CRPLst80.crEnumTipoPickList.crPLstTipoCheck
		PL1.Indice = Index
		' `Campo3` is cleared on every call so that only case 2, which sets it again, shows a
		' third column.
		PL1.Campo3 = ""
		
		Select Case Index
			Case 0
				PL1.Titulo = "Tipos de Plano de Contas"
				PL1.Campo1 = "tplCodPlanoContas"
				PL1.Campo2 = "tplDenominacao"
				PL1.Sql = "TIPO_PLANO WHERE tplCodEmpresa='" & CR77Lib.P_EmpPlnContbl & "' AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
				
				PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
				
			Case 1
				PL1.Titulo = "Grupos de Rubricas"
				PL1.Campo1 = "grpCodGrupo"
				PL1.Campo2 = "grpDenominacao"
				PL1.Sql = "GRUPO WHERE grpCodEmpresa='" & CR77Lib.P_EmpRubrica & "'"
				
				PL1.SqlOrdCod = "ORDER BY grpCodGrupo ASC"
				
			Case 2
				PL1.Titulo = "Tipos de Plano de Contas"
				PL1.Campo1 = "tplCodPlanoContas"
				PL1.Campo2 = "tplDenominacao"
				PL1.TituloCol3 = "Tipo Plano"
				' The third column carries `tplPlanoPermanente`, which `PL1_Change` checks to
				' reject a plan that is not a working plan.
				PL1.Campo3 = "tplPlanoPermanente"
				PL1.Sql = "TIPO_PLANO WHERE tplCodEmpresa='" & CR77Lib.P_EmpPlnContbl & "' AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
				PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
				
			Case 3
				' The same button lists result centres for CST0041 and cost-centre groups for
				' every other client.
				If CTLib.P_CstGlb = "CST0041" Then
					PL1.Titulo = "Centros de Resultado"
					PL1.TituloCol1 = "Código"
					PL1.TituloCol2 = "Denominação"
					PL1.Campo1 = "crsCodCentroResultado"
					PL1.Campo2 = "crsDenominacao"
					PL1.Sql = "CENTRO_RESULTADO Where crsCodEmpresa = '" & CR77Lib.P_EmpCCusto & "'"
					PL1.SqlOrdCod = "ORDER BY crsCodCentroResultado ASC"
					PL1.SqlOrdAlfa = "ORDER BY crsDenominacao ASC"
				Else
					PL1.Titulo = "Grupos"
					PL1.TituloCol1 = "Grupo"
					PL1.TituloCol2 = "Empresa"
					' "Distinct" is written into the field name so that each group appears once
					' even when several rows share it.
					PL1.Campo1 = "Distinct cstccuGrupo"
					PL1.Campo2 = "cstccuCodEmpresa"
					PL1.Sql = "CST_CENTRO_CUSTO_GRUPO Where cstccuCodEmpresa = '" & CR77Lib.P_EmpCCusto & "'"
					PL1.SqlOrdCod = "ORDER BY cstccuGrupo ASC"
				End If
		End Select
		
		PL1.Ativa()
		
	End Sub
	
	Private Sub cmdSelEmpTodos_Click() Handles cmdSelEmpTodos.Click
		
		Dim i As Short
		
		lstEmpresa.Visible = False
		
		For i = 0 To lstEmpresa.ListCount - 1
			lstEmpresa.Selected(i) = True
		Next 
		
		lstEmpresa.Visible = True
		
	End Sub
	
	''' <summary>
	''' Row 0 is the header, so the loop starts at 1. Only rows with a company code in column 0 get
	''' the check picture in column 3, so empty filler rows stay unmarked.
	''' </summary>
	Private Sub CmdSelTodasFolhas_Click() Handles CmdSelTodasFolhas.Click
		
		Dim i As Short
		
		For i = 1 To grCot.Rows - 1 Step 1
			grCot.Row = i
			grCot.Col = 0
			If grCot.Text <> "" Then
				grCot.Col = 3
				grCot.CellPicture = picOk.Picture
			End If
		Next 
		
	End Sub
	
	
	Private Sub CmdSelTodos_Click() Handles CmdSelTodos.Click
		
		Dim i As Short
		
		For i = 0 To lstTpFolha.ListCount - 1
			lstTpFolha.Selected(i) = True
		Next 
		
	End Sub
	
	Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
		
		On Error GoTo Trata_Erro
		
		' "SAI" unloads the form and returns directly. Any other key falls through to `Exit_Sub`,
		' which only resets the pointer.
		Select Case button.Key
			
			Case "SAI"
				
				VBLibrary.VB6Methods.Unload6(Me)
				'fecha form
				Exit Sub
		End Select
		
Exit_Sub: 
		MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
Trata_Erro: 
		CR77Lib.oErr.CR_ExibeErros(VB.Err.Number, VB.Err.Description, vbCritical, "Operação", 0)
		Resume Exit_Sub
		
	End Sub
	
	Private Sub Form_Load() Handles MyBase.Load
		
		CR77Lib.setaHelpContextID(Me)
		
		Dim lsParMigCfg As String
		Dim lsNomePlano As String
		
		lsParMigCfg = ""
		lsNomePlano = ""
		
		Me.Icon = CR77LibView.FMDI.Icon
		Me.Top = 45
		Me.Left = 45
		
		SSTab1.Tab = 0
		
		If CTLib.CT_TipoContabilização = 2 Then
			lblTipoContabilizacao.Caption = lblTipoContabilizacao.Caption & "  (Rotina Extendida)"
		End If
		
		Report1 = New CRRelMgr80.CRGerenciadorRelatorios
		Call CR77LibRelats.CR_s77SetRPreviewDim(Report1, "Resumos Contábeis")
		
		SSTab1.TabEnabled(3) = False
		
		CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
		
		CRTBAR1.CR_SetBarra("0")
		
		If CTLib.CT_TipoRateioProjeto Then
			opContbl(2).Caption = opContbl(2).Caption & "/Atividade"
		End If
		
		oCtTrab.BD = HSIS.BDConexao
		oCtTrab.TipoBanco = HSIS.BDClasse
		
		oLcCont.BD = HSIS.BDConexao
		oLcCont.TipoBanco = HSIS.BDClasse
		oLcCont.CdCustom = HSIS.CustomID
		
		'Carrega Tipo de Plano Default da Geração de Contabilização
		lsParMigCfg = ""
		' The first lookup's value is used unless it is blank, in which case a second parameter
		' lookup supplies the default. The group default below follows the same pattern.
		CR77Lib.oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 51, lsParMigCfg)
		
		If Trim(lsParMigCfg) = "" Then
			CR77Lib.oFAD.CR_fGetParamGEF(0, HSIS.CodEmpresa, 0, 64, lsParMigCfg)
		End If
		
		lsNomePlano = CR77Lib.oModObj.CR_fGetNomePlContas(CR77Lib.P_EmpPlnContbl, lsParMigCfg)
		' The default is applied only when the name lookup returns something non-empty and
		' different from the code. Otherwise the field stays blank and `vrTpPlano` is left as it
		' was.
		If lsNomePlano <> lsParMigCfg And lsNomePlano <> "" Then
			txTpPlano.Text = lsNomePlano
			vrTpPlano = lsParMigCfg
		End If
		
		'Carrega Grupo Default da Geração de Contabilização
		lsParMigCfg = ""
		CR77Lib.oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 50, lsParMigCfg)
		
		If Trim(lsParMigCfg) = "" Then
			CR77Lib.oFAD.CR_fGetParamGEF(0, HSIS.CodEmpresa, 0, 63, lsParMigCfg)
		End If
		
		' `Val` turns a blank or non-numeric parameter into 0 before the group name lookup.
		lsNomePlano = CR77Lib.oModObj.CR_fGetNomeGrupo(CR77Lib.P_EmpRubrica, Val(lsParMigCfg))
		If lsNomePlano <> lsParMigCfg And lsNomePlano <> "" Then
			txDenomGrupo.Text = lsNomePlano
			vrCodGrupo = Val(lsParMigCfg)
		End If
		
		Call sCarregaTpFol(lstTpFolha)
		Call CR_sCarregaEmpresasLstBox(lstEmpresa, HSIS.UsrNome, HSIS.UsrNivel, HSIS.CodEmpresa)
		
		' If any of the three linked company codes is not "000", the list is cut down to the
		' logged-in company. Each entry's code is the text before its first "-".
		If CR77Lib.P_EmpPlnContbl <> "000" Or CR77Lib.P_EmpLotac <> "000" Or CR77Lib.P_EmpCCusto <> "000" Then
			Dim i As Short
			i = 0
			Do While i <= lstEmpresa.ListCount - 1
				If Trim(Mid(lstEmpresa.List(i), 1, InStr(lstEmpresa.List(i), "-") - 1)) <> HSIS.CodEmpresa Then
					
					lstEmpresa.RemoveItem((i))
					' After a removal the index is reset to -1, and the increment restarts the
					' scan at 0. For example, with [001, 002, 003] and current 002: 001 is removed
					' and the scan restarts, 002 is kept, then 003 is removed.
					i = -1
				End If
				i = i + 1
			Loop
		Else
			lblMensCargaEmpresa.Visible = False
		End If
		
		If CTLib.P_CstGlb = "CST0022" Then
			lblGrupo.Visible = True
			txGrupo.Visible = True
			cmdPLst(3).Visible = True
		Else
			If CTLib.P_CstGlb = "CST0041" Then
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
		End If
		
		If CTLib.P_CstGlb = "CST0033" Or CTLib.P_CstGlb = "CST0006" Or CTLib.P_CstGlb = "CST0112" Then
			frCmpUs101.Visible = True
		Else
			frCmpUs101.Visible = False
		End If
		
		' This adds to the visibility set above. `frCmpUs101` ends up visible for the union of
		' both client lists, and hidden for everyone else.
		Select Case HSIS.CustomID
			Case "CST0004", "CST0116", "DMS0000"
				chkCtblDet.Visible = True
				
			Case "CST0089", "CST0096", "CST0061", "CST0073", "CST0247", "CST0057"
				frCmpUs101.Visible = True
				
				If HSIS.CustomID = "CST0096" Or HSIS.CustomId = "CST0247" Then
					txNroFilial.ToolTipText = "Informe 0 para processar todas Filiais da Empresa, ou o número da Filial que deseja processar."
				End If
				
		End Select
		
		' Rows are sized to fill the grid's height at 235 twips each. For example, a height of
		' 2350 gives 10 rows, including the header.
		grCot.Rows = grCot.Height / 235
		grCot.Cols = 7
		
		grCot.ColWidth(0) = 800
		grCot.ColWidth(1) = 700
		grCot.ColWidth(2) = 3160
		grCot.ColWidth(3) = 375
		grCot.ColWidth(4) = 1100
		grCot.ColWidth(5) = 1100
		grCot.ColWidth(6) = 895
		
		grCot.FixedAlignment(0) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
		grCot.FixedAlignment(1) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
		grCot.FixedAlignment(2) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
		grCot.FixedAlignment(3) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
		grCot.FixedAlignment(4) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
		grCot.FixedAlignment(5) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
		grCot.FixedAlignment(6) = VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
		
		grCot.Row = 0
		grCot.Col = 0 : grCot.Text = "Empresa"
		grCot.Col = 1 : grCot.Text = "Folha"
		grCot.Col = 2 : grCot.Text = "Denominação"
		grCot.Col = 3 : grCot.Text = "?"
		grCot.Col = 4 : grCot.Text = "Inic. Vig."
		grCot.Col = 5 : grCot.Text = "Fim Vig."
		grCot.Col = 6 : grCot.Text = "Carac."
		
		I_ProcGeracaoAtivo = I_ProcGeracaoAtivo + 1
		
	End Sub
	
	Private Sub Form_Paint() Handles Me.Paint
		
	End Sub
	
	Private Sub Form_Unload(ByRef Cancel As Short) Handles Me.Unload
		
		' Errors are ignored so that closing recordsets that were never opened does not stop the
		' remaining cleanup and the counter decrement.
		On Error Resume Next
		
		MousePointer = VBRUN.MousePointerConstants.vbHourglass
		
		dset.Close()
		dset = Nothing
		
		dsettrb.Close()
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
		
		My.Forms.f77GeraContabilizacaoNew = Nothing
		
		MousePointer = VBRUN.MousePointerConstants.vbDefault
		
		I_ProcGeracaoAtivo = I_ProcGeracaoAtivo - 1
		
	End Sub
	
	
	''' <summary>
	''' Toggles the check in column 3 of the clicked row. Rows with no company code in column 0 are
	''' ignored.
	''' </summary>
	Private Sub grCot_Click() Handles grCot.Click
		
		grCot.Col = 0
		
		If grCot.Text <> "" Then
			grCot.Col = 3
			' The cell is compared with `picOk.Picture` by reference. `LoadPicture6()` with no
			' argument clears the picture and so unchecks the row.
			If grCot.CellPicture Is picOk.Picture Then
				grCot.CellPicture = VBLibrary.VB6Methods.LoadPicture6()
			Else
				grCot.CellPicture = picOk.Picture
			End If
		End If
	End Sub
	
	
	Private Sub lstEmpresa_Click() Handles lstEmpresa.Click
		
		' Shrinking to one row and then regrowing drops every listed row and its checks. This
		' happens whenever the company selection changes.
		grCot.Rows = 1
		grCot.Rows = grCot.Height / 235
		
	End Sub
	
	
	Private Sub lstTpFolha_Click() Handles lstTpFolha.Click
		
		grCot.Rows = 1
		grCot.Rows = grCot.Height / 235
		
	End Sub
	
	Private Sub opContbl_Click(ByRef Index As Short)
		
		Select Case Index
			' Generation option 3 is enabled only with contabilization option 2, and options 1 and
			' 2 only without it.
			Case 2
				opGeracao(1).Enabled = False
				opGeracao(2).Enabled = False
				opGeracao(3).Enabled = True
				' If option 0 is not chosen, the selection is moved to an enabled option, so a
				' now-disabled option does not stay selected.
				If Not opGeracao(0).Value Then
					opGeracao(3).Value = True
				End If
			Case Else
				opGeracao(1).Enabled = True
				opGeracao(2).Enabled = True
				If Not opGeracao(0).Value Then
					opGeracao(1).Value = True
				End If
				opGeracao(3).Enabled = False
		End Select
	End Sub
	
	Private Sub opGeracao_Click(ByRef Index As Short)
		
		Select Case Index
			' Option 0 clears the auxiliary plan code and name and locks their frame. Any other
			' option unlocks the frame without filling it.
			Case 0
				txTpPlanoAux.Text = ""
				vrTpPlanoAux = ""
				frPlanoAux.Enabled = False
			Case Else
				frPlanoAux.Enabled = True
		End Select
		
	End Sub
	
	''' <summary>
	''' `Indice` is the index that `cmdPlst_Click` stored, so each case fills the fields of the
	''' button that opened the list.
	''' </summary>
	Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
		
		If Status = True Then
			
			Select Case Indice
				
				Case 0
					txTpPlano.Text = PL1.Retorno2
					vrTpPlano = PL1.Retorno1
					
				Case 1
					vrCodGrupo = PL1.Retorno1
					txDenomGrupo.Text = PL1.Retorno2
					
				Case 2
					' `Val` yields 0 both for a non-permanent plan and for an empty third column.
					' Either way the choice is refused, the previous auxiliary plan is kept, and
					' focus returns to its button.
					iPlanoPermanente = Val(PL1.Retorno3)
					If iPlanoPermanente = 0 Then
						VBLibrary.VB6Methods.MsgBox6("O Plano de Contas selecionado não é de trabalho." & " Revise as definições no Cadastro de Planos!", MsgBoxStyle.Critical, "Crítica")
						MousePointer = VBRUN.MousePointerConstants.vbDefault
						cmdPLst(2).SetFocus()
						Exit Sub
					End If
					txTpPlanoAux.Text = PL1.Retorno2
					vrTpPlanoAux = PL1.Retorno1
					
				Case 3
					txGrupo.Text = PL1.Retorno1
					sDenomCResultado = PL1.Retorno2
			End Select
		Else
			If CTLib.P_CstGlb = "CST0041" Then
				If Indice = 3 Then
					txGrupo.Text = ""
					sDenomCResultado = ""
				End If
			Else
				If Indice = 3 Then
					txGrupo.Text = "TODOS"
				End If
			End If
		End If
		MousePointer = VBRUN.MousePointerConstants.vbDefault
		
	End Sub
	
	Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
		
		Call CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
		MousePointer = VBRUN.MousePointerConstants.vbDefault
		
	End Sub
	
	Private Sub txeCompet_Change() Handles txeCompet.Change
		
		' An empty competence disables generation and empties the grid. Here the regrow uses 230
		' twips per row rather than 235.
		If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) = "" Then
			
			cmdGeraCtbl.Enabled = False
			grCot.Rows = 1
			grCot.Rows = grCot.Height / 230
			
		End If
	End Sub
	
	Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
		
		If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
			
			' Both variables come from the same text. An empty box sets 0 and "", and
			' `fGetDescrComplHist` then yields "/" for code 1.
			llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
			lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
		Else
			
			llCompetencia = 0
			lsDtCompet = ""
		End If
		
	End Sub
End Class
