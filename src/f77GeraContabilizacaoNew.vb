' A payroll accounting-generation form that fills a checked list of payroll types and loads the
' accounting structure of one group into module-level arrays. sCarregaTpFol reads TIPOFOLHA and
' preselects each type for which oModObj.CR_f77GetFolhaProcesso returns 1. fCargaCtaEstr needs
' vrCodGrupo, vrTpPlanoUtl, P_EmpRubrica and P_EmpPlnContbl set before it runs. It fills parallel
' row arrays, per-subgroup start and end indexes and iCtblTransf, and rejects account scopes that
' the opContbl, opGeracao and CT_TipoRateioProjeto settings do not allow. Both routines pass
' errors to oErr.CR_TrataErros, whose return code picks retry, skip or cleanup.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class f77GeraContabilizacaoNew
	Inherits VBLibrary.VB6Form
	
    Dim dset As ADODB.Recordset
    Dim dsettrb As ADODB.Recordset
    Dim llCompetencia As Integer

    ''' <summary>
    ''' Group code used as a filter by both fCargaCtaEstr queries, and so it must be assigned first.
    ''' </summary>
    Dim vrCodGrupo As Short
    Dim vtCodEmpresa() As String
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
    ''' <summary>
    ''' Chart-of-accounts code, prefixed with "" in the filter so that a Nothing or null value
    ''' becomes an empty literal instead of failing.
    ''' </summary>
    Dim vrTpPlanoUtl As Object

    ''' <summary>
    ''' Parallel arrays filled by fCargaCtaEstr in query order, indexed from 1 to the row count with
    ''' slot 0 left unused, so one index across all six describes one account row.
    ''' </summary>
    Dim vtCodSubGrupo() As Short
    Dim vtCodContaEstrutMestra() As String
    Dim vtPercentual() As Double
    Dim vtCodGrupamento() As String
    Dim vtCodCentroResultado() As String
    Dim vtCaractOrganiz() As Short

    ''' <summary>
    ''' Indexed by subgroup code: the first (I) and last (F) row index of that subgroup in the
    ''' parallel arrays, or 0 when the subgroup has no rows.
    ''' </summary>
    Dim vtCSGI() As Short
    Dim vtCSGF() As Short
    ''' <summary>
    ''' 0 when no special grouping was loaded, 1 when a PA grouping was found, 2 when a PDC or PDD
    ''' grouping was found; 2 is never downgraded to 1.
    ''' </summary>
    Dim iCtblTransf As Short

    Dim compet_ant As Integer
    Dim iPlanoPermanente As Short

    Dim FolhaAberta As Boolean

    Dim vEmpresa() As String
    Dim vTpFolha() As String
    Dim vEmpresaProc() As String
    Dim iCtEmpProc As Short

    Private components As System.ComponentModel.IContainer
    Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public opGeracao As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public opContbl As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)

    Private Sub sCarregaTpFol(ByRef pLstTpFol As VBLibrary.VB6CheckedListBox)
        Dim sSql As String
        Dim dset As ADODB.Recordset
        On Error GoTo Trata_Erro
        pLstTpFol.Clear()
        sSql = "SELECT * FROM TIPOFOLHA ORDER BY tflCodFolha"
        dset = HSIS.BDConexao.Execute(sSql)
        If Not dset.EOF Then
            ' AddItem with -1 appends at the end, so i always equals the index of the item just
            ' added and Selected(i) marks that item.
            Dim i As Short = 0
            Do While Not dset.EOF
                pLstTpFol.AddItem(VBLibrary.VB6Methods.Format6(dset.Fields("tflCodFolha").Value, "00\.00") & " - " & dset.Fields("tflDenominRotina").Value, -1)
                If oModObj.CR_f77GetFolhaProcesso(4, "000", dset.Fields("tflCodFolha").Value) = 1 Then
                    pLstTpFol.Selected(i) = True
                End If
                i = i + 1
                dset.MoveNext()
            Loop
        End If
FIM:
        ' Reached on normal completion and also through Resume FIM after an unhandled error code.
        If Not dset Is Nothing Then dset.Close()
        dset = Nothing
        sSql = ""
        Exit Sub
Trata_Erro:
        Dim resposta As Short
        ' Return 4 retries the failing statement, 5 skips to the next one, and any other code
        ' abandons the load through FIM.
        resposta = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Carga Cód. Folhas")
        Select Case resposta
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        Resume FIM
    End Sub
    ''' <summary>
    ''' Returns 0 when the structure loaded and is allowed by the chosen options, or -1 after a
    ''' rejection message or an error.
    ''' </summary>
    Private Function fCargaCtaEstr() As Short
        Dim dset As ADODB.Recordset
        Dim sUltCSG As Short
        Dim iContad As Short
        Dim iCont As Short
        Dim i As Short
        Dim j As Short

        Dim bCSGDiv As Boolean
        Dim bCSGOrg As Boolean
        Dim sMensRetorno As String
        On Error GoTo Trata_Erro
        bCSGDiv = False
        bCSGOrg = False

        ' Reset on every call so that a flag from an earlier group does not carry over.
        iCtblTransf = 0

        ' The highest subgroup code sizes vtCSGI and vtCSGF so that subgroup codes can index them
        ' directly; with no rows or a null maximum only slot 0 exists.
        sql = "SELECT Max(gsgCodSubGrupo) AS M"
        sql = sql & " FROM GRUPAMENTO"
        sql = sql & " WHERE gsgCodEmpresa ='" & Replace(P_EmpRubrica, "'", "''") & "'"
        sql = sql & " AND gsgCodGrupo = " & vrCodGrupo
        dset = HSIS.BDConexao.Execute(sql)
        If dset.EOF Then
            j = 0
        ElseIf IsDBNull(dset.Fields("m").Value) Then
            j = 0
        Else
            j = dset.Fields("m").Value
        End If

        ' ReDim without Preserve zeroes both arrays, so subgroups absent from the second query
        ' keep start and end at 0.
        ReDim vtCSGI(j)
        ReDim vtCSGF(j)
        sql = "SELECT GRUPAMENTO_CONTABILIZACAO.*, gsgCodGrupamento, cstCaractOrganiz"
        sql = sql & " FROM GRUPAMENTO_CONTABILIZACAO, GRUPAMENTO, CONTA_ESTRUTURA"
        sql = sql & " WHERE gcoCodEmpresa ='" & Replace(P_EmpRubrica, "'", "''") & "'"
        sql = sql & " AND gcoCodGrupo = " & vrCodGrupo
        sql = sql & " AND gcoCodPlanoContas = '" & Replace("" & vrTpPlanoUtl, "'", "''") & "'"
        sql = sql & " AND gcoCodEmpresa = gsgCodEmpresa"
        sql = sql & " AND gcoCodGrupo = gsgCodGrupo"
        sql = sql & " AND gcoCodSubGrupo = gsgCodSubGrupo"
        sql = sql & " AND gcoCodPlanoContas = cstCodPlanoContas"
        sql = sql & " AND gcoCodContaEstrutMestra = cstCodContaEstrutMestra"
        sql = sql & " AND cstCodEmpresa = '" & Replace(P_EmpPlnContbl, "'", "''") & "'"
        ' Sorting by subgroup first keeps each subgroup's rows contiguous, which the start and end
        ' tracking below depends on.
        sql = sql & " ORDER BY gcoCodSubGrupo, cstNatureza, gcoCodContaEstrutMestra ASC"
        If Not dset Is Nothing Then dset.Close()
        dset = Nothing
        dset = HSIS.BDConexao.Execute(sql)
        sUltCSG = 0
        iContad = 0

        Do While Not dset.EOF


            If UCase("" & dset.Fields("gsgCodGrupamento").Value) = "PDC" Or UCase("" & dset.Fields("gsgCodGrupamento").Value) = "PDD" Then
                iCtblTransf = 2
            ElseIf UCase("" & dset.Fields("gsgCodGrupamento").Value) = "PA" Then
                If Not iCtblTransf = 2 Then
                    iCtblTransf = 1
                End If
            End If

            ' Example: subgroups 1, 1, 3 in that order give vtCSGI(1)=1, vtCSGF(1)=2, vtCSGI(3)=3,
            ' vtCSGF(3)=3, and leave subgroup 2 at 0.
            iContad = iContad + 1
            If sUltCSG = 0 Then
                vtCSGI(dset.Fields("gcoCodSubGrupo").Value) = iContad
                iCont = dset.Fields("gcoCodSubGrupo").Value
                sUltCSG = 1
            ElseIf dset.Fields("gcoCodSubGrupo").Value <> iCont Then
                vtCSGF(iCont) = iContad - 1
                vtCSGI(dset.Fields("gcoCodSubGrupo").Value) = iContad
                iCont = dset.Fields("gcoCodSubGrupo").Value
            End If

            ' Each row grows the arrays by one slot while keeping earlier rows.
            ReDim Preserve vtCodSubGrupo(iContad)
            ReDim Preserve vtCodContaEstrutMestra(iContad)
            ReDim Preserve vtPercentual(iContad)
            ReDim Preserve vtCodGrupamento(iContad)
            ReDim Preserve vtCodCentroResultado(iContad)
            ReDim Preserve vtCaractOrganiz(iContad)
            vtCodSubGrupo(iContad) = dset.Fields("gcoCodSubGrupo").Value
            vtCodContaEstrutMestra(iContad) = "" & dset.Fields("gcoCodContaEstrutMestra").Value

            vtPercentual(iContad) = oLib.CR_fFormataValor(dset.Fields("gcoPercentual").Value)
            vtCodGrupamento(iContad) = "" & dset.Fields("gsgCodGrupamento").Value
            vtCodCentroResultado(iContad) = "" & dset.Fields("gcoReserva").Value
            vtCaractOrganiz(iContad) = dset.Fields("cstCaractOrganiz").Value

            ' Codes 19, 20, 22 and 23 set bCSGDiv, and codes 21, 24, 25 and 26 set bCSGOrg; either
            ' flag triggers the option checks after the loop.
            If dset.Fields("cstCaractOrganiz").Value = 19 Or dset.Fields("cstCaractOrganiz").Value = 20 Or dset.Fields("cstCaractOrganiz").Value = 22 Or dset.Fields("cstCaractOrganiz").Value = 23 Then
                bCSGDiv = True
            End If

            If dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
                bCSGOrg = True
            End If

            ' Rewritten on every row, so after the loop it holds the last row index of each
            ' subgroup.
            vtCSGF(dset.Fields("gcoCodSubGrupo").Value) = iContad

            dset.MoveNext()


        Loop
        ' bCSGDiv passes only when opContbl(2) is selected and either CT_TipoRateioProjeto is 0 or
        ' opGeracao(3) is selected. When it fails, this message is shown and the bCSGOrg check is
        ' skipped.
        If bCSGDiv And (opContbl(2).Value = False Or (opContbl(2).Value = True And CT_TipoRateioProjeto <> 0 And opGeracao(3).Value = False)) Then
            sMensRetorno = "As abrangências 19-Empresa com geração de registros por filial/projeto/colaborador, 20-"
            sMensRetorno = sMensRetorno & "Filal/Projeto, 22-Global com geração de Registros por Projeto, 23-Global com geração"
            sMensRetorno = sMensRetorno & " de registros por centro de custo e projeto"
            sMensRetorno = sMensRetorno & " só podem ser utilizadas quando a contabilização for gerada a partir"
            sMensRetorno = sMensRetorno & " do rateio por projeto."
            VBLibrary.VB6Methods.MsgBox6(sMensRetorno, MsgBoxStyle.Critical, "Crítica")
            fCargaCtaEstr = -1
        ElseIf bCSGOrg And (opContbl(2).Value = False Or opContbl(2).Value = True And CT_TipoRateioProjeto = 0) Then
            sMensRetorno = "As abrangências 21-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Projeto/Atividade,"
            sMensRetorno = sMensRetorno & " 24-Global com Geração de Registros por Filial/CentroCusto/M.D.O./"
            sMensRetorno = sMensRetorno & " 25-Global com Geração de Registros por Filial/CentroCusto/M.D.O./ (Conta p/M.D.O.)"
            sMensRetorno = sMensRetorno & " e 26-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Projeto/Atividade (Conta p/M.D.O.)"
            sMensRetorno = sMensRetorno & " só podem ser utilizadas quando a contabilização for gerada a partir"
            sMensRetorno = sMensRetorno & " do rateio por projeto/atividade."
            VBLibrary.VB6Methods.MsgBox6(sMensRetorno, MsgBoxStyle.Critical, "Crítica")
            fCargaCtaEstr = -1
        Else
            fCargaCtaEstr = 0
        End If

FIM:
        If Not dset Is Nothing Then dset.Close()
        dset = Nothing
        Exit Function
Trata_Erro:
        i = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "CargaContaEstrutura")
        ' Code 5 continues after the failing statement; any other code returns -1 through the
        ' cleanup at FIM.
        If i = 5 Then
            Resume Next
        End If
        fCargaCtaEstr = -1
        Resume FIM
        Resume
    End Function
End Class
