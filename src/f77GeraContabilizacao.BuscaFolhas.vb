Imports VBLibrary

Partial Friend Class f77GeraContabilizacao
	Inherits VBLibrary.VB6Form
	
	''' <summary>
	''' Fills the run grid for the typed competence month and then enables the generate button and
	''' the second tab. This happens even when no run is found.
	''' </summary>
	Private Sub cmdBuscaFolhas_Click() Handles cmdBuscaFolhas.Click
		On Error GoTo TrataErro
		
		Dim lo77ParametroCalculo As o77ParametroCalculo
		lo77ParametroCalculo = New o77ParametroCalculo
		
		Dim liResultado As Short
		Dim liRow As Short
		Dim liDummy As Short
		Dim lsDummy As String
		
		
		' Reset first, so an empty result leaves FolhaAberta False.
		FolhaAberta = False
		
		lo77ParametroCalculo.BD = CR77LibLogin.HSIS.BDConexao
		lo77ParametroCalculo.TipoBanco = CR77LibLogin.HSIS.BDClasse
		
		' A result of 1 means the month is rejected. This exits before the hourglass is set and
		' before the grid is cleared, so earlier rows stay on screen.
		If CR77Lib.oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = 1 Then
			CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
			txeCompet.SetFocus()
			Exit Sub
		End If
		
		Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
		
		' Setting Rows to 1 drops old data rows and keeps the header. The grid is then sized to
		' fill its visible height. For example, a height of 2300 gives 2300 / 230 = 10 rows.
		grCot.Rows = 1
		grCot.Rows = grCot.Height / 230
		
		With lo77ParametroCalculo
			.CodEmpresa = CR77LibLogin.HSIS.CodEmpresa
			.DataCompetencia = llCompetencia
			.ValidFolha = 0
			.MontaSet()
			' Row 0 is the header, so data starts at row 1.
			liRow = 1
			
			' MontaSet positions on the first record and LeProximo on the next. The loop runs
			' while Retorno is 0.
			Do While .Retorno = 0
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Row não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Row = liRow
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Col não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Col = 0
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.CellAlignment não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.set_ColAlignment(0, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Text não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Text = VB6Methods.Format6(.CodFolha, "0#\.0#", 0, 0)
				
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Col não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Col = 1
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Text não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Text = CR77Lib.oModObj.CR_fGetNomeFolha(CR77Lib.P_EmpTpFolha, .CodFolha)
				' The run type is read here because CR_fCaracFolhaLit needs it for column 5.
				liDummy = CR77Lib.oModObj.CR_fGetTipoFolha(CR77Lib.P_EmpTpFolha, .CodFolha)
				
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Col não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Col = 2
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.CellAlignment não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.set_ColAlignment(2, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Text não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Text = ""
				
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Col não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Col = 3
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.CellAlignment não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.set_ColAlignment(3, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Text não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Text = VB6Methods.Format6(.DtInicVigencia, "dd/mm/yyyy", 0, 0)
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Col não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Col = 4
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.CellAlignment não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.set_ColAlignment(4, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Text não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Text = VB6Methods.Format6(.DtFimVigencia, "dd/mm/yyyy", 0, 0)
				
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Col não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Col = 5
				'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Text não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				grCot.Text = CR77Lib.CR_fCaracFolhaLit(.CaracFolha, liDummy)
				
				' Only a leading "1" marks the run as not open. Any other value, including an
				' empty Reserva, counts as open. Each row overwrites the flag, so only the last
				' run read decides it.
				If Strings.Left(.Reserva, 1) = "1" Then
					FolhaAberta = False
				Else
					FolhaAberta = True
				End If
				
				' This grows the grid one row at a time once the pre-sized rows are used up. For
				' example, with Rows = 10, filling row 9 makes liRow 10, which is greater than 9,
				' so Rows becomes 11.
				liRow = liRow + 1
				If liRow > grCot.Rows - 1 Then
					grCot.Rows = liRow + 1
				End If
				
				.LeProximo()
			Loop 
		End With
		
		' If liRow is still 1, no record was read, so the placeholder goes in the name column.
		If liRow = 1 Then
			'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Row não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			grCot.Row = 1
			'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Col não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			grCot.Col = 1
			'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Text não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			grCot.Text = "<tabela vazia>"
		End If
		
		grCot.Enabled = True
		cmdGeraCtbl.Enabled = True
		
		SSTab1.TabEnabled(1) = True
		
' Both the normal path and the error handler end here. The selection returns to the first data
' cell and the pointer is restored.
PROC_EXIT: 
		'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Row não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		grCot.Row = 1
		'UPGRADE_ISSUE: MSFlexGridLib.MSFlexGrid propriedade grcot.Col não foi atualizado. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		grCot.Col = 0
		
		'UPGRADE_NOTE: O objeto lo77ParametroCalculo pode não ter sido destruído. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		lo77ParametroCalculo = Nothing
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
TrataErro: 
		' After the error is reported, Resume jumps to PROC_EXIT so the cleanup still runs.
		CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Busca Folhas")
		Resume PROC_EXIT
	End Sub
End Class
