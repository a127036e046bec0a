' Loads the accounting-account layout of a group into form-level arrays, and checks whether an
' employee has changed branch inside the same company since the previous competence. fCargaCtaEstr
' reads GRUPAMENTO_CONTABILIZACAO rows into parallel arrays filled from index 1. For each subgroup
' it records a first/last index range in vtCSGI/vtCSGF, and it sets iCtblTransf from the grouping
' codes it finds. fVerifFFTransf compares the latest FICHAFINANC_HEADER row for lCodPessoaPsq at
' compet_ant with the current dset row. When only the branch differs, it fills sCodEmpr,
' iNroFilialGer, sCodLotacGer and sCodCCustoGer. Both functions share the sql variable and the
' HSIS connection, and they need vrCodGrupo, vrTpPlanoUtl, lCodPessoaPsq, compet_ant and a
' positioned dset set beforehand.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.CompilerServices

<DesignerGenerated()>
Partial Friend Class f77GeraContabilizacao
	Inherits VBLibrary.VB6Form
	
	''' <summary>
	''' fVerifFFTransf reads fihCodEmpresa/fihNroFilial from this record in normal mode, or
	''' rtlCodEmpresa/rtlNroFilial in transfer mode, so it must be on the employee's current row.
	''' </summary>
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
	Dim vrTpPlanoUtl As Object
	
	''' <summary>
	''' Parallel arrays share one index per loaded row, starting at 1; index 0 stays unused.
	''' </summary>
	Dim vtCodSubGrupo() As Short
	Dim vtCodContaEstrutMestra() As String
	Dim vtPercentual() As Double
	Dim vtCodGrupamento() As String
	Dim vtCodCentroResultado() As String
	Dim vtCaractOrganiz() As Short
	''' <summary>
	''' vtCSGI and vtCSGF are indexed by subgroup code and hold the first and last positions of that
	''' subgroup's rows in the parallel arrays.
	''' </summary>
	Dim vtCSGI() As Short
	Dim vtCSGF() As Short
	
	''' <summary>
	''' Stays 0 when no PA/PDC/PDD grouping is found, becomes 1 for PA, and 2 for PDC or PDD; once 2
	''' it is never lowered back to 1.
	''' </summary>
	Dim iCtblTransf As Short
	Dim compet_ant As Integer
	Dim iPlanoPermanente As Short
	Dim FolhaAberta As Boolean

	Private components As System.ComponentModel.IContainer

	Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
	Public opContbl As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	Public opGeracao As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
	
	
	''' <summary>
	''' Returns 0 when the layout loaded, and -1 when a broad abrangência is used outside project
	''' rating or an error is handled.
	''' </summary>
	Private Function fCargaCtaEstr() As Short
		
		Dim iGrupo As Short
		Dim iEstatus As Short
		Dim iCountSG As Short
		Dim i As Short
		Dim wCtl As Short
		Dim sMensagem As String = ""
		Dim GrupoAPDVampliado As Boolean
		Dim rs As ADODB.Recordset
		
		On Error GoTo Trata_Erro
		
		GrupoAPDVampliado = False
		iCtblTransf = 0
		
		' The highest subgroup code sizes the range arrays, because subgroup codes are used
		' directly as indexes; no rows or a null maximum gives size 0.
		sql = "SELECT Max(gsgCodSubGrupo) AS M"
		sql = sql & " FROM GRUPAMENTO"
		sql = sql & " WHERE gsgCodEmpresa ='" & Replace(CR77Lib.P_EmpRubrica, "'", "''") & "'"
		sql = sql & " AND gsgCodGrupo = " & vrCodGrupo
		rs = CR77LibLogin.HSIS.BDConexao.Execute(sql, , 0)
		If rs.EOF Then
			iCountSG = 0
		ElseIf IsDBNull(rs.Fields("m").Value) Then
			iCountSG = 0
		Else
			iCountSG = CShort(rs.Fields("m").Value)
		End If
		' ReDim without Preserve discards ranges from any earlier load.
		ReDim vtCSGI(iCountSG)
		ReDim vtCSGF(iCountSG)
		
		sql = "SELECT GRUPAMENTO_CONTABILIZACAO.*, gsgCodGrupamento, cstCaractOrganiz"
		sql = sql & " FROM GRUPAMENTO_CONTABILIZACAO, GRUPAMENTO, CONTA_ESTRUTURA"
		sql = sql & " WHERE gcoCodEmpresa ='" & Replace(CR77Lib.P_EmpRubrica, "'", "''") & "'"
		sql = sql & " AND gcoCodGrupo = " & vrCodGrupo
		sql = sql & " AND gcoCodPlanoContas = '" & Replace("" & vrTpPlanoUtl, "'", "''") & "'"
		sql = sql & " AND gcoCodEmpresa = gsgCodEmpresa"
		sql = sql & " AND gcoCodGrupo = gsgCodGrupo"
		sql = sql & " AND gcoCodSubGrupo = gsgCodSubGrupo"
		sql = sql & " AND gcoCodPlanoContas = cstCodPlanoContas"
		sql = sql & " AND gcoCodContaEstrutMestra = cstCodContaEstrutMestra"
		sql = sql & " AND cstCodEmpresa = '" & Replace(CR77Lib.P_EmpPlnContbl, "'", "''") & "'"
		
		' Sorting by subgroup first keeps each subgroup's rows contiguous, which the start/end
		' ranges depend on.
		sql = sql & " ORDER BY gcoCodSubGrupo, cstNatureza, gcoCodContaEstrutMestra ASC"
		
		rs.Close()
		rs = Nothing
		rs = CR77LibLogin.HSIS.BDConexao.Execute(sql, , 0)
		
		iEstatus = 0
		i = 0
		
		Do While Not rs.EOF
			
			If UCase("" & rs.Fields("gsgCodGrupamento").Value) = "PDC" Or UCase("" & rs.Fields("gsgCodGrupamento").Value) = "PDD" Then
				'que atualmente trabalha com PDC ou PDD - as transferencias bancarias
				'são trabalhadas de forma diferente... Isso muda com a implementacao da
				'AADV (abrangencia em PA), pois quando hover transferencia, cada crédito/débito fica
				'na conta correspondente, evitando transferencias.
				iCtblTransf = 2
			ElseIf UCase("" & rs.Fields("gsgCodGrupamento").Value) = "PA" Then
				If iCtblTransf <> 2 Then 'evita alterar uLanctoBanco sem necessidade
					iCtblTransf = 1
				End If
			End If
			
			i = i + 1
			
			If iEstatus = 0 Then
				' A subgroup code above the maximum read earlier would fall outside the arrays and
				' go to the error handler.
				vtCSGI(rs.Fields("gcoCodSubGrupo").Value) = i
				iGrupo = rs.Fields("gcoCodSubGrupo").Value
				iEstatus = 1
			ElseIf (rs.Fields("gcoCodSubGrupo").Value <> iGrupo) Then
				vtCSGF(iGrupo) = i - 1
				vtCSGI(rs.Fields("gcoCodSubGrupo").Value) = i
				iGrupo = rs.Fields("gcoCodSubGrupo").Value
			End If
			
			' The arrays grow by one slot per row, and Preserve keeps the rows already loaded.
			ReDim Preserve vtCodSubGrupo(i)
			ReDim Preserve vtCodContaEstrutMestra(i)
			ReDim Preserve vtPercentual(i)
			ReDim Preserve vtCodGrupamento(i)
			ReDim Preserve vtCodCentroResultado(i)
			ReDim Preserve vtCaractOrganiz(i)
			vtCodSubGrupo(i) = rs.Fields("gcoCodSubGrupo").Value
			vtCodContaEstrutMestra(i) = rs.Fields("gcoCodContaEstrutMestra").Value
			vtPercentual(i) = CR77Lib.oLib.CR_fFormataValor(rs.Fields("gcoPercentual").Value)
			
			vtCodGrupamento(i) = ""
			If Not IsDBNull(rs.Fields("gsgCodGrupamento").Value) Then
				vtCodGrupamento(i) = rs.Fields("gsgCodGrupamento").Value
			End If
			
			vtCodCentroResultado(i) = ""
			If Not IsDBNull(rs.Fields("gcoReserva").Value) Then
				vtCodCentroResultado(i) = "" & rs.Fields("gcoReserva").Value
			End If
			
			vtCaractOrganiz(i) = rs.Fields("cstCaractOrganiz").Value
			
			'marca que tem ao menos um grupo busca pela global para
			'permitir a transferencia de projeto somente para os rateios SAL e AE
			If rs.Fields("cstCaractOrganiz").Value = 19 Or rs.Fields("cstCaractOrganiz").Value = 20 Or rs.Fields("cstCaractOrganiz").Value = 22 Or rs.Fields("cstCaractOrganiz").Value = 23 Then
				GrupoAPDVampliado = True
			End If
			
			' The end index is rewritten on every row, so the last subgroup gets its end without a
			' later change of subgroup.
			vtCSGF(rs.Fields("gcoCodSubGrupo").Value) = i
			rs.MoveNext()
			
		Loop
		' Characteristics 19, 20, 22 and 23 are accepted only when option 2 of opContbl is
		' selected; otherwise the load is rejected with -1.
		If GrupoAPDVampliado And Not opContbl(2).Value Then
			
			sMensagem = "As abrangências 19-Empresa com geração de registros por filial/projeto/colaborador, 20-"
			sMensagem = sMensagem & "Filal/Projeto, 22-Global com geração de Registros por Projeto, 23-Global com geração"
			sMensagem = sMensagem & " de registros por centro de custo e projeto"
			sMensagem = sMensagem & " só podem ser utilizadas quando a contabilização for gerada a partir"
			sMensagem = sMensagem & " do rateio por projeto."
			VBLibrary.VB6Methods.MsgBox6(sMensagem, MsgBoxStyle.Critical, "Crítica")
			
			fCargaCtaEstr = -1
			
		Else
			
			fCargaCtaEstr = 0
			
		End If
		
L0:
		
		' Both the normal exit and the error path reach here, so the recordset is closed either
		' way.
		If Not rs Is Nothing Then rs.Close()
		rs = Nothing
		
		Exit Function
Trata_Erro:
		
		wCtl = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "CargaContaEstrutura")
		
		' A handler result of 5 resumes at the statement after the failure; any other result
		' returns -1 through L0.
		Select Case wCtl
			Case 5
				Resume Next
			Case Else
		End Select
		
		fCargaCtaEstr = -1
		Resume L0
		Resume
		
	End Function
	
	''' <summary>
	''' Returns 0 for no branch change, 1 when a branch change with a cost center was found, and -1
	''' when the lotação has no cost center or an error is handled.
	''' </summary>
	Private Function fVerifFFTransf() As Short
		' verifica se o empregado tem ficha financeira no cadastro
		Dim rs As ADODB.Recordset
		Dim wCtl As Short
		
		On Error GoTo TrataErro
		
		' Outputs are cleared first so a 0 result never carries the previous employee's values.
		sCodEmpr = ""
		iNroFilialGer = 0
		sCodLotacGer = ""
		sCodCCustoGer = ""
		
		sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao"
		sql = sql & " FROM FICHAFINANC_HEADER" & CR77LibLogin.HSIS.WithNolock
		sql = sql & " WHERE fihCodPessoa = " & lCodPessoaPsq
		sql = sql & " AND fihDataCompet = " & compet_ant
		' Descending order puts the most recent vigência and payment date on the first row, which
		' is the only row read.
		sql = sql & " ORDER BY fihDtInicVigencia DESC,fihDataPagto DESC"
		rs = CR77LibLogin.HSIS.BDConexao.Execute(sql, , 0)
		
		If rs.EOF Then
			
			fVerifFFTransf = 0
			
		Else
			
			' Normal mode compares against the fih fields of dset; the other mode compares against
			' its rtl fields.
			If opContbl(0).Value Then 'Rateio normal
				
				'atenção ao sentido da validação
				If rs.Fields("fihCodEmpresa").Value = dset.Fields("fihCodEmpresa").Value And rs.Fields("fihNroFilial").Value = dset.Fields("fihNroFilial").Value Then
					fVerifFFTransf = 0
					GoTo Sair
				ElseIf (rs.Fields("fihCodEmpresa").Value <> dset.Fields("fihCodEmpresa").Value) Then
					fVerifFFTransf = 0
					GoTo Sair
				End If
				
				' The company comparison has already matched here, so taking the company from dset
				' or from rs gives the same value.
				sCodEmpr = dset.Fields("fihCodEmpresa").Value
				iNroFilialGer = rs.Fields("fihNroFilial").Value
				sCodLotacGer = rs.Fields("fihCodLotacao").Value
				
			Else 'Rateio transferencia
				
				'atenção ao sentido da validação
				If rs.Fields("fihCodEmpresa").Value = dset.Fields("rtlCodEmpresa").Value And rs.Fields("fihNroFilial").Value = dset.Fields("rtlNroFilial").Value Then
					fVerifFFTransf = 0
					GoTo Sair
				ElseIf (rs.Fields("fihCodEmpresa").Value <> dset.Fields("rtlCodEmpresa").Value) Then
					fVerifFFTransf = 0
					GoTo Sair
				End If
				
				sCodEmpr = rs.Fields("fihCodEmpresa").Value
				iNroFilialGer = rs.Fields("fihNroFilial").Value
				sCodLotacGer = rs.Fields("fihCodLotacao").Value
			End If
			
			sql = "SELECT * FROM MAPA_CUSTO"
			' With P_EmpLotac equal to "000", lotações are looked up under that shared company
			' code instead of the employee's company.
			If CR77Lib.P_EmpLotac = "000" Then
				sql = sql & " WHERE mapCodEmpresa = '" & Replace(CR77Lib.P_EmpLotac, "'", "''") & "'"
			Else
				sql = sql & " WHERE mapCodEmpresa = '" & Replace(sCodEmpr, "'", "''") & "'"
			End If
			sql = sql & " AND mapCodLotacao = '" & Replace(sCodLotacGer, "'", "''") & "'"
			rs.Close()
			rs = Nothing
			rs = CR77LibLogin.HSIS.BDConexao.Execute(sql, , 0)
			If Not rs.EOF Then
				' The first matching MAPA_CUSTO row supplies the cost center for the earlier
				' lotação.
				sCodCCustoGer = rs.Fields("mapCodCentroCusto").Value
				
			Else
				VBLibrary.VB6Methods.MsgBox6("Lotação sem centro de custo vinculado! - Lot.: " & sCodLotacGer, MsgBoxStyle.Critical, "VerifFichaTransf")
				fVerifFFTransf = -1
				GoTo Sair
			End If
			
			fVerifFFTransf = 1
			
		End If
		
Sair:
		
		If Not rs Is Nothing Then rs.Close()
		rs = Nothing
		
		Exit Function
TrataErro:
		
		wCtl = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. Transf. Ficha Financeira")
		
		Select Case wCtl
			Case 5
				Resume Next
			Case Else
		End Select
		
		fVerifFFTransf = -1
		Resume Sair
		
	End Function
End Class
