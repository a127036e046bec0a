' Lists payment species in the grEspPg grid and payroll sheets in the grCot grid for the
' competence typed in txeCompet. sMostraGrid writes the header through sMontaCabec, then lists
' species whose plan code equals vrTpPlano and leaves their mark column blank. sBuscaFolhas reads
' which species rows show the picOk picture into vtCodEspecie. Only when at least one row is
' marked does it walk oParCalc and list each sheet that fVerifVincFolha accepts. fGetNomeUltSit
' turns a two-digit status code into a label.
Option Strict Off
Option Explicit On

Imports VBLibrary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class f77GeraIntegracaoCPagarOrig
	Inherits VBLibrary.VB6Form
	
	Dim dsetEP As ADODB.Recordset
	Dim dset As ADODB.Recordset
	Dim dsettrb As ADODB.Recordset
	Dim llCompetencia As Integer
	Dim vrCodGrupo As Short
	Dim vtCodFolha() As String
	Dim vtDtInicVigencia() As Object
	Dim vtDtFimVigencia() As Object
	Dim vtTpFol() As Short
	Dim vtCaracFolha() As Short
	Dim dtInicio As Object
	Dim dtFim As Object
	Dim lCodPessoaPsq As Integer
	Dim iFilialPsq As Short
	Dim iNroFilialGer As Short
	Dim sTipoSalario As Object
	Dim sCodRecebimento As Object
	Dim sTipoPessoa As Object
	Dim sCodMaoObra As Object
	Dim sCodTime As Object
	Dim vrTpPlanoUtl As Object
	Dim vtCodSubGrupo() As Short
	Dim vtCodContaEstrutMestra() As String
	Dim vtPercentual() As Double
	Dim vtCodGrupamento() As String
	Dim vtCodCentroResultado() As String
	Dim vtCaractOrganiz() As Short
	Dim vtCSGI() As Short
	Dim vtCSGF() As Short
	Dim iCtblTransf As Short
	Dim compet_ant As Integer
	Dim iPlanoPermanente As Short
	''' <summary>
	''' Set by sBuscaFolhas from the last sheet it lists; it stays False when no sheet is listed.
	''' </summary>
	Dim FolhaAberta As Boolean
	Dim datai As Object
	Dim dataf As Object
	
	Dim DataChave As Date
	
	''' <summary>
	''' Filled by sBuscaFolhas from index 1 upward; index 0 is never written.
	''' </summary>
	Dim vtCodEspecie() As String
	Dim vtCodEspecieProc() As String
	
#Region "Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer
	Public opRegAlvo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
#End Region 
	
	''' <summary>
	''' Only the exact strings "01" to "12" give a label, so "1" or an empty code returns an empty
	''' string.
	''' </summary>
	Private Function fGetNomeUltSit(ByVal pCodUltSit As String) As Object
		
		fGetNomeUltSit = ""
		
		Select Case pCodUltSit
			Case "01" ' Ativo
				fGetNomeUltSit = "Ativo"
			Case "02" ' Ferias
				fGetNomeUltSit = "Férias"
			Case "03" ' Demitidos
				fGetNomeUltSit = "Demitido"
			Case "04" ' Afast. Serv. Militar
				fGetNomeUltSit = "Afast. Serv. Militar"
			Case "05" ' Afast. Aux. Doenca
				fGetNomeUltSit = "Afast. Aux. Doença"
			Case "06" ' Afast. Acid. Trabalho
				fGetNomeUltSit = "Afast. Acid. Trabalho"
			Case "07" ' Afast. Aux. Maternidade
				fGetNomeUltSit = "Afast. Aux. Maternidade"
			Case "08" ' Afast. Licenca s/Remun.
				fGetNomeUltSit = "Afast. Licença s/Remuneração"
			Case "09" ' Afast. Licenca c./Remun.
				fGetNomeUltSit = "Afast. Licença c/Remuneração"
			Case "10" ' Atestado Medico
				fGetNomeUltSit = "Atestado Médico"
			Case "11" ' Atestado Medico Ac. Trabalho
				fGetNomeUltSit = "Atest. Médico Ac. Trabalho"
			Case "12" ' Licenca Remunerada
				fGetNomeUltSit = "Licença Remunerada Férias"
				
			Case Else
				fGetNomeUltSit = ""
				
		End Select


	End Function
	
	Private Sub sBuscaFolhas()
		
		On Error GoTo L1
		
		FolhaAberta = False
		
		Dim vTpFolha, iCont, iLin As Short
        Dim cont_ok As Integer
        Dim iCont2 As Short
		
		' When the competence is rejected, the code shows message 535, returns to the first tab
		' and focuses the field. It exits before the hourglass is set, so the cursor is untouched.
		If CR77Lib.oLib.CR_fValidaCompetencia(Me.txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.CRVAL_ERRADA Then
			Call CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            Me.SSTab1.Tab = 0
            Me.txeCompet.SetFocus()
			Exit Sub
		End If

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        ' Setting Rows to 1 drops the old sheet rows. The count is then sized to the grid height
        ' at 235 units a row, so a height of 2350 gives 10 rows.
        Me.grCot.Rows = 1
        'UPGRADE_WARNING: Arredondar elementos da matriz do Flexgrid Me.grCot.Rows Poderá chamar mensagens de Aviso.
        Me.grCot.Rows = Me.grCot.Height / 235

        ' Two passes are made: the first counts marked rows to size the array, and the second
        ' copies their codes. With rows 2 and 5 marked, the codes land in vtCodEspecie(1) and
        ' vtCodEspecie(2).
        cont_ok = Me.grEspPg.Rows - 1
        iLin = 0

        For iCont = 1 To cont_ok

            Me.grEspPg.Row = iCont
            Me.grEspPg.Col = 2
            ' Is compares object references, so a cell counts as marked only when it holds the
            ' very picture object of picOk.
            If Me.grEspPg.CellPicture Is Me.picOk.Picture Then
                iLin = iLin + 1
            End If

        Next

        ReDim vtCodEspecie(iLin)

        iLin = 0

        For iCont2 = 1 To cont_ok
            Me.grEspPg.Row = iCont2
            Me.grEspPg.Col = 2
            If Me.grEspPg.CellPicture Is Me.picOk.Picture Then
                iLin = iLin + 1
                Me.grEspPg.Col = 0
                vtCodEspecie(iLin) = Me.grEspPg.Text
            End If
        Next
        ' With nothing marked, grCot stays emptied, no sheet is read and no placeholder is
        ' written.
        If iLin = 0 Then
            GoTo L0
        End If


        ' oParCalc works as a cursor: MontaSet selects by company and competence, Retorno stays 0
        ' while a record is current, and LeProximo advances it.
        With oParCalc
            .CodEmpresa = CR77LibLogin.HSIS.CodEmpresa
            .DataCompetencia = llCompetencia
            .ValidFolha = 0
            .MontaSet()
        End With
        iLin = 1
        Do While oParCalc.Retorno = 0

            ' iLin is the next free grid row; it starts at 1, under the header row.
            If Me.fVerifVincFolha(oParCalc.CodFolha) = 0 Then
                Me.grCot.Row = iLin
                Me.grCot.Col = 0
                Me.grCot.ColAlignment(0) = 5
                Me.grCot.Text = VB6Methods.Format6(oParCalc.CodFolha, "0#\.0#", 0, 0)

                Me.grCot.Col = 1
                Me.grCot.Text = CR77Lib.oModObj.CR_fGetNomeFolha(CR77Lib.P_EmpTpFolha, oParCalc.CodFolha)
                vTpFolha = CR77Lib.oModObj.CR_fGetTipoFolha(CR77Lib.P_EmpTpFolha, oParCalc.CodFolha)

                Me.grCot.Col = 2
                Me.grCot.ColAlignment(2) = 2
                Me.grCot.CellPicture = Me.picOk.Picture

                Me.grCot.Col = 3
                Me.grCot.ColAlignment(3) = 5
                Me.grCot.Text = VB6Methods.Format6(oParCalc.DtInicVigencia, "dd/mm/yyyy", 0, 0)

                Me.grCot.Col = 4
                Me.grCot.ColAlignment(4) = 5
                Me.grCot.Text = VB6Methods.Format6(oParCalc.DtFimVigencia, "dd/mm/yyyy", 0, 0)

                Me.grCot.Col = 5
                Me.grCot.ColAlignment(5) = 5
                Me.grCot.Text = CR77Lib.CR_fCaracFolhaLit(oParCalc.CaracFolha, vTpFolha)

                ' The flag is overwritten for every listed sheet. A "1" as the first character of
                ' Reserva marks the sheet as not open.
                If Strings.Left(oParCalc.Reserva, 1) = "1" Then
                    FolhaAberta = False
                Else
                    FolhaAberta = True
                End If


                iLin = iLin + 1
                ' The grid grows one row at a time once the rows sized from its height are used
                ' up.
                If iLin > Me.grCot.Rows - 1 Then
                    Me.grCot.Rows = iLin + 1
                End If

            End If

            oParCalc.LeProximo()

        Loop

        ' iLin still at 1 means no sheet passed the filter, so row 1 shows a placeholder instead.
        If iLin = 1 Then
            Me.grCot.Row = 1
            Me.grCot.Col = 1
            Me.grCot.Text = "<tabela vazia>"
        End If
        
L0: 
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub
		
' The error goes to CR_TrataErros, and execution then resumes at L0 so the cursor is restored.
L1: 
		'UPGRADE_WARNING: Retorno de Err.Number foi alterado para um valor diferente em CR_TrataErros. Clique aqui para obter mais informações:'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		Call CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Busca Folhas")
		Resume L0
		Resume
		
	End Sub
	
	Private Sub sMostraGrid()
		
		Dim iRow As Short
		Dim vCont As Short
		
        On Error GoTo L0

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
		
		Me.grEspPg.Clear()
		Call sMontaCabec()
		With oEspPag
			' The company code "000" and both flags must be set before MontaSet, which builds the
			' selection from them.
			.CodEmpresa = "000"
			.TotalSet = True
            .EspHabilitado = True
			.MontaSet()
			' An empty selection leaves only the header in the grid.
			If .Retorno <> 0 Then
                Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
				Exit Sub
			End If
			vCont = 1
			Do While .Retorno = 0
                If (.CodPlanoContas = vrTpPlano) Then
                    Me.grEspPg.Row = vCont
                    Me.grEspPg.Col = 0
                    Me.grEspPg.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                    Me.grEspPg.Text = .CodEspecie
                    Me.grEspPg.Col = 1
                    Me.grEspPg.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom
                    Me.grEspPg.Text = .Denominacao

                    Me.grEspPg.Col = 2
                    Me.grEspPg.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom
                    ' The mark column starts blank. sBuscaFolhas later treats a row as chosen only
                    ' when this cell holds the picOk picture.
                    Me.grEspPg.Text = ""

                    vCont = vCont + 1
                    If vCont > Me.grEspPg.Rows - 1 Then
                        Me.grEspPg.Rows = vCont + 1
                    End If
                End If

				.LeProximo()
			Loop 
		End With 
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		Exit Sub
' When CR_TrataErros returns 5, execution continues after the failing statement. Any other result
' restores the cursor and leaves.
L0: 
        iRow = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Mostra Grid")
        If iRow = 5 Then
            Resume Next
        End If
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    
	End Sub
	
	''' <summary>
	''' Writes row 0 again because grEspPg.Clear also wipes the header text. Column 2, titled "?",
	''' is the one sBuscaFolhas checks for marks.
	''' </summary>
	Private Sub sMontaCabec()
		
		
		
        Me.grEspPg.Row = 0

        Me.grEspPg.Col = 0
        Me.grEspPg.Text = "Código"

        Me.grEspPg.Col = 1
        Me.grEspPg.Text = "Espécie de Pagamento"

        Me.grEspPg.Col = 2
        Me.grEspPg.Text = "?"

	End Sub
End Class
