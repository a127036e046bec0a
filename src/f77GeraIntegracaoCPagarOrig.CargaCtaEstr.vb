' Helpers for the accounts-payable integration form that load the accounting grouping
' configuration and check the employee, cost-center, payroll and calendar setup before records are
' generated. Each function builds SQL text from form-level filters such as P_EmpRubrica,
' vrCodGrupo, vtCodEspecie and P_EmpLotac. It runs the SQL through HSIS.BDConexao and returns a
' Short or Boolean status. fCargaCtaEstr fills form-level parallel arrays and subgroup index
' ranges that later code reads by position. fVerifFFTransf reads the current row of the form-level
' recordset dset, so the caller must position it first. Errors go to oErr.CR_TrataErros, which can
' retry the statement, skip it, or make the function fail with -1 or False.
Imports VBLibrary

Partial Friend Class f77GeraIntegracaoCPagarOrig
	Inherits VB6Form
	
    ''' <summary>
    ''' Loads every grouping-account row for the current company, group, chart of accounts and
    ''' selected species into parallel arrays indexed from 1. It records in vtCSGI/vtCSGF the first
    ''' and last array index of each subgroup, and sets iCtblTransf from the grouping codes found.
    ''' Returns 0 on success, or -1 after an error or when the abrangência codes present clash with
    ''' CT_TipoRateioProjeto.
    ''' </summary>
    Private Function fCargaCtaEstr() As Short
        ' ---------------------------------------------------------------------
        ' Identificar Grupamento de contas a partir da tabela de Grupamentos
        ' ---------------------------------------------------------------------
        On Error GoTo Trata_Erro

        Dim dset As ADODB.Recordset

        Dim wkSubGru As Short
        Dim linha As String = ""

        Dim i As Short
        Dim IndAtivoPl As Boolean
        Dim IndAtivoRes As Boolean
        Dim CodSbGrAtual As Short
        Dim TotSbGr As Short
        Dim MaxReg As Short
        Dim Ind As Short

        IndAtivoPl = False
        IndAtivoRes = False

        ' iCtblTransf ends as 2 if any row has grouping PDC or PDD, else 1 if any has PA, else 0,
        ' because a later PA row never lowers an earlier 2.
        iCtblTransf = 0

        '---------------------------------------------------------------------------------------------------------
        ' Buscar Grupamento de contas
        Sql = "SELECT Max(gsgCodSubGrupo) AS M"
        ' The highest subgroup code sizes vtCSGI/vtCSGF, because subgroup codes index those arrays
        ' directly; no rows or a NULL maximum gives size 0.
        Sql = Sql & " FROM GRUPAMENTO"
        Sql = Sql & " WHERE gsgCodEmpresa ='" & Replace(P_EmpRubrica, "'", "''") & "'"
        Sql = Sql & " AND gsgCodGrupo = " & CStr(vrCodGrupo)

        dset = HSIS.BDConexao.Execute(Sql)
        If dset.EOF Then
            TotSbGr = 0
        Else
            If IsDBNull(dset.Fields("m").Value) Then
                TotSbGr = 0
            Else
                TotSbGr = CShort(dset.Fields("m").Value)
            End If
        End If

        ' ReDim without Preserve clears any ranges left from an earlier load.
        ReDim vtCSGI(TotSbGr)
        ReDim vtCSGF(TotSbGr)

        ' Joins the grouping account rows to their subgroup, the account structure of the
        ' accounting company (P_EmpPlnContbl) and the species payment table, so that each row
        ' carries gsgCodGrupamento and cstCaractOrganiz.
        Sql = "SELECT GRUPAMENTO_CONTABILIZACAO.*, gsgCodGrupamento, cstCaractOrganiz"
        Sql = Sql & " FROM GRUPAMENTO_CONTABILIZACAO, GRUPAMENTO, CONTA_ESTRUTURA, FIN_ESPECIE_PAGTO"
        Sql = Sql & " WHERE gcoCodEmpresa ='" & Replace(P_EmpRubrica, "'", "''") & "'"
        Sql = Sql & " AND gcoCodGrupo = " & CStr(vrCodGrupo)
        Sql = Sql & " AND gcoCodPlanoContas = '" & Replace(CStr(vrTpPlanoUtl), "'", "''") & "'"
        Sql = Sql & " AND gcoCodEmpresa = gsgCodEmpresa"
        Sql = Sql & " AND gcoCodGrupo = gsgCodGrupo"
        Sql = Sql & " AND gcoCodSubGrupo = gsgCodSubGrupo"
        Sql = Sql & " AND gcoCodPlanoContas = cstCodPlanoContas"
        Sql = Sql & " AND gcoCodContaEstrutMestra = cstCodContaEstrutMestra"
        Sql = Sql & " AND cstCodEmpresa = '" & Replace(P_EmpPlnContbl, "'", "''") & "'"
        Sql = Sql & " AND cstCodEmpresa = CodEmpresaPlanoContas"
        Sql = Sql & " AND cstCodPlanoContas=CodPlanoContas"
        Sql = Sql & " AND cstCodContaEstrutMestra = CodContaEstruturaMestra"


        '---------------------------------------------------------------------------------------------------
        For wkSubGru = 1 To VB6ArrayMethods.UBound6(vtCodEspecie, 1)
            ' The first species opens a parenthesised OR group and each further species adds an OR
            ' term, so the species filter combines with the earlier conditions as a single AND
            ' term.
            If wkSubGru = 1 Then
                Sql = Sql & " AND (CodEspecie = '" & Replace(vtCodEspecie(wkSubGru), "'", "''") & "'"
            Else
                Sql = Sql & " OR CodEspecie = '" & Replace(vtCodEspecie(wkSubGru), "'", "''") & "'"
            End If
        Next wkSubGru
        Sql = Sql & ")"

        '---------------------------------------------------------------------------------------------------
        Sql = Sql & " ORDER BY gcoCodSubGrupo, cstNatureza, gcoCodContaEstrutMestra ASC"

        '---------------------------------------------------------------------------------------------------
        dset.Close()
        dset = Nothing
        ' The results are sorted by subgroup first, so all rows of one subgroup are contiguous and
        ' each subgroup maps to a single start/end range in the arrays.
        dset = HSIS.BDConexao.Execute(Sql)

        ' Inicializar Indices Vet de Controle de Conta/SubGrupo
        CodSbGrAtual = 0

        Ind = 0
        Do While Not dset.EOF
            ' Grouping codes are compared in upper case, and the "" & prefix turns a NULL value
            ' into an empty string before UCase.
            If UCase("" & dset.Fields("gsgCodGrupamento").Value) = "PDC" Or UCase("" & dset.Fields("gsgCodGrupamento").Value) = "PDD" Then
                iCtblTransf = 2
            ElseIf UCase("" & dset.Fields("gsgCodGrupamento").Value) = "PA" Then
                If Not iCtblTransf = 2 Then iCtblTransf = 1
            End If
            Ind = Ind + 1
            ' CodSbGrAtual only marks whether the first row has been seen; wkSubGru holds the
            ' subgroup of the previous row, so a change of subgroup closes the old range and opens
            ' the new one.
            If CodSbGrAtual = 0 Then
                vtCSGI(dset.Fields("gcoCodSubGrupo").Value) = Ind
                wkSubGru = dset.Fields("gcoCodSubGrupo").Value
                CodSbGrAtual = 1
            Else
                If dset.Fields("gcoCodSubGrupo").Value <> wkSubGru Then
                    vtCSGF(wkSubGru) = Ind - 1
                    vtCSGI(dset.Fields("gcoCodSubGrupo").Value) = Ind
                    wkSubGru = dset.Fields("gcoCodSubGrupo").Value
                End If
            End If

            ' The arrays grow by one element for each row, keeping earlier values, so index Ind of
            ' each array describes the same row.
            ReDim Preserve vtCodSubGrupo(Ind)
            ReDim Preserve vtCodContaEstrutMestra(Ind)
            ReDim Preserve vtPercentual(Ind)
            ReDim Preserve vtCodGrupamento(Ind)
            ReDim Preserve vtCodCentroResultado(Ind)
            ReDim Preserve vtCaractOrganiz(Ind)

            vtCodSubGrupo(Ind) = dset.Fields("gcoCodSubGrupo").Value
            vtCodContaEstrutMestra(Ind) = dset.Fields("gcoCodContaEstrutMestra").Value
            ' The percentage is stored after formatting by oLib.CR_fFormataValor, not as the raw
            ' column value.
            vtPercentual(Ind) = oLib.CR_fFormataValor((dset.Fields("gcoPercentual").Value))
            vtCodGrupamento(Ind) = dset.Fields("gsgCodGrupamento").Value
            vtCodCentroResultado(Ind) = "" & dset.Fields("gcoReserva").Value
            vtCaractOrganiz(Ind) = dset.Fields("cstCaractOrganiz").Value

            ' These flags only note whether any loaded row uses one of the listed cstCaractOrganiz
            ' codes; the checks after the loop compare them with CT_TipoRateioProjeto.
            If dset.Fields("cstCaractOrganiz").Value = 19 Or dset.Fields("cstCaractOrganiz").Value = 20 Or dset.Fields("cstCaractOrganiz").Value = 22 Or dset.Fields("cstCaractOrganiz").Value = 23 Then
                IndAtivoPl = True
            End If
            If dset.Fields("cstCaractOrganiz").Value = 21 Or dset.Fields("cstCaractOrganiz").Value = 24 Or dset.Fields("cstCaractOrganiz").Value = 25 Or dset.Fields("cstCaractOrganiz").Value = 26 Then
                IndAtivoRes = True
            End If
            ' The end index of the current subgroup is rewritten on every row, so the last
            ' subgroup also gets its end. Example: subgroups 1,1,2,2,2 give vtCSGI(1)=1,
            ' vtCSGF(1)=2, vtCSGI(2)=3, vtCSGF(2)=5.
            vtCSGF(dset.Fields("gcoCodSubGrupo").Value) = Ind
            dset.MoveNext()
        Loop

        ' Codes 19, 20, 22 or 23 together with CT_TipoRateioProjeto set, or codes 21, 24, 25 or 26
        ' with it not set, stop the load with -1 after the message. The arrays stay filled even
        ' then.
        If IndAtivoPl And CT_TipoRateioProjeto Then
            linha = "As abrangências 19-Empresa com geração de registros por filial/projeto/colaborador, 20-"
            linha = linha & "Filal/Projeto, 22-Global com geração de Registros por Projeto, 23-Global com geração"
            linha = linha & " de registros por centro de custo e projeto"
            linha = linha & " só podem ser utilizadas quando a contabilização for gerada a partir"
            linha = linha & " do rateio por projeto."
            VB6Methods.MsgBox6(linha, 16, "Crítica")
            fCargaCtaEstr = -1
        Else
            If IndAtivoRes And CT_TipoRateioProjeto = False Then
                linha = "As abrangências 21-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Time/Projeto/Atividade,"
                linha = linha & " 24-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Time"
                linha = linha & ", 25-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Time (Conta p/M.D.O.)"
                linha = linha & "e 26-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Time/Projeto/Atividade (Conta p/M.D.O.)"
                linha = linha & " só podem ser utilizadas quando a contabilização for gerada a partir"
                linha = linha & " do rateio por projeto/atividade."
                VB6Methods.MsgBox6(linha, 16, "Crítica")
                fCargaCtaEstr = -1
            Else
                fCargaCtaEstr = 0
            End If
        End If

Sai_Rotina:

        If Not (dset Is Nothing) Then
            dset.Close()
        End If
        dset = Nothing

        Exit Function

Trata_Erro:
        ' A handler result of 4 retries the failing statement and 5 continues after it; any other
        ' result returns -1 through the cleanup that closes the recordset.
        i = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "CargaContaEstrutura")
        Select Case i
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        fCargaCtaEstr = -1
        Resume Sai_Rotina

    End Function
	
    ''' <summary>
    ''' Compares the latest financial sheet of person lCodPessoaPsq for competence compet_ant with
    ''' the current row of the form-level dset. Returns 1 only when the company is the same and the
    ''' branch differs, after loading the sheet's company, branch, lotação and mapped cost center
    ''' into the sGer fields. Returns 0 when there is no sheet, the branch matches or the company
    ''' differs, and -1 on error or when no cost center is mapped.
    ''' </summary>
    Private Function fVerifFFTransf() As Short
        On Error GoTo Trata_Erro

        '------------------------------------------------------------------------------------------
        ' Setar lotação atual da ficha do funcionário, se tiver alterado, trabalha com ela
        sCodEmpr = ""
        ' The generated-location fields are cleared first, so a 0 result leaves them empty for the
        ' caller.
        iNroFilialGer = 0
        sCodLotacGer = ""
        sCodCCustoGer = ""

        Sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao"
        Sql = Sql & " FROM FICHAFINANC_HEADER"
        ' The descending sort by start of validity and then payment date makes the first row the
        ' most recent sheet, and only that row is read.
        Sql = Sql & " WHERE fihCodPessoa = " & CStr(lCodPessoaPsq)
        Sql = Sql & " AND fihDataCompet = " & CStr(compet_ant)
        Sql = Sql & " ORDER BY fihDtInicVigencia DESC,fihDataPagto DESC"

        Dim dsetAux As ADODB.Recordset


        dsetAux = HSIS.BDConexao.Execute(Sql)

        If dsetAux.EOF Then
            fVerifFFTransf = 0
        Else
            ' A matching company and branch means no transfer, so the function returns 0.
            If dsetAux.Fields("fihCodEmpresa").Value = dset.Fields("rtlCodEmpresa").Value And dsetAux.Fields("fihNroFilial").Value = dset.Fields("rtlNroFilial").Value Then
                fVerifFFTransf = 0
            Else
                ' A different company also returns 0, so only a change of branch within the same
                ' company counts as a transfer here.
                If dsetAux.Fields("fihCodEmpresa").Value <> dset.Fields("rtlCodEmpresa").Value Then
                    fVerifFFTransf = 0
                Else
                    sCodEmpr = dsetAux.Fields("fihCodEmpresa").Value
                    iNroFilialGer = dsetAux.Fields("fihNroFilial").Value
                    sCodLotacGer = dsetAux.Fields("fihCodLotacao").Value

                    Sql = "SELECT * FROM MAPA_CUSTO"
                    ' When P_EmpLotac is '000' the cost-center map is searched under that company
                    ' code; otherwise it is searched under the sheet's own company.
                    If P_EmpLotac = "000" Then
                        Sql = Sql & " WHERE mapCodEmpresa = '" & Replace(P_EmpLotac, "'", "''") & "'"
                    Else
                        Sql = Sql & " WHERE mapCodEmpresa = '" & Replace(sCodEmpr, "'", "''") & "'"
                    End If
                    Sql = Sql & " AND mapCodLotacao = '" & Replace(sCodLotacGer, "'", "''") & "'"

                    dsetAux.Close()
                    dsetAux = Nothing
                    dsetAux = HSIS.BDConexao.Execute(Sql)

                    If Not dsetAux.EOF Then
                        sCodCCustoGer = dsetAux.Fields("mapCodCentroCusto").Value
                    Else
                        ' The sGer fields stay filled with the sheet's data even though the
                        ' function returns -1 here.
                        VB6Methods.MsgBox6("Lotação sem centro de custo vinculado! - Lot.: " & sCodLotacGer, 16, "VerifFichaTransf")
                        fVerifFFTransf = -1
                        GoTo Sai_Funcao
                    End If

                    fVerifFFTransf = 1
                End If
            End If
        End If

Sai_Funcao:

        ' Every exit path passes through this cleanup, which closes whichever auxiliary recordset
        ' is open.
        If Not (dsetAux Is Nothing) Then
            dsetAux.Close()
        End If
        dsetAux = Nothing

        Exit Function

Trata_Erro:
        Dim iRetorno As Short

        iRetorno = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. Transf. Ficha Financeira")
        Select Case iRetorno
            Case 4
                Resume
            Case 5
                Resume Next
        End Select

        fVerifFFTransf = -1
        Resume Sai_Funcao

    End Function

	''' <summary>
	''' Returns 1 when every lotação of company P_EmpLotac has a row in MAPA_CUSTO for that company,
	''' 0 when at least one has none, and -1 on error.
	''' </summary>
	Private Function fVerVincLot() As Short
        ' ---------------------------------------------------------------------
        ' Verificar: Lotações sem vinculo com centro de custo
        ' ---------------------------------------------------------------------
        On Error GoTo Trata_Erro

        Dim dset As ADODB.Recordset

        Dim linha As String = ""

        Dim j As Short

        ' The NOT IN subquery lists lotações without a mapping, so any returned row means the
        ' setup is incomplete.
        linha = "SELECT lotCodLotacao FROM LOTACAO WHERE lotCodEmpresa='" & Replace(P_EmpLotac, "'", "''") & "'"
        linha = linha & " AND lotCodLotacao NOT IN (SELECT mapCodLotacao"
        linha = linha & " FROM MAPA_CUSTO WHERE mapCodEmpresa='" & Replace(P_EmpLotac, "'", "''") & "')"

        dset = HSIS.BDConexao.Execute(linha)
        If dset.EOF Then
            fVerVincLot = 1
        Else
            fVerVincLot = 0
        End If
Sai_Rotina:

        If Not (dset Is Nothing) Then
            dset.Close()
        End If
        dset = Nothing
        linha = ""

        Exit Function

Trata_Erro:
        j = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. vinc. Lotação x CCusto")
        Select Case j
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        fVerVincLot = -1
        Resume Sai_Rotina

    End Function

	''' <summary>
	''' Checks whether any selected species in vtCodEspecie is linked to payroll pCodFolha. Returns
	''' 1 when none is linked, 0 when at least one is, and -1 on error.
	''' </summary>
	Private Function fVerifVincFolha(ByVal pCodFolha As String) As Short
        ' ---------------------------------------------------------------------
        ' Identificar se há vínculo de espécie selecionada com a folha associada à
        ' rubrica unificadora
        ' ---------------------------------------------------------------------
        On Error GoTo Trata_Erro

        Dim dsetAux As ADODB.Recordset

        Dim Sql As String = ""

        Dim i As Short

        Sql = "SELECT CodEspecie FROM FIN_ESPECIE_PAGTO_FOLHA" & " WHERE CodFolha='" & Replace(pCodFolha, "'", "''") & "'"

        '---------------------------------------------------------------------------------------------------
        For i = 1 To VB6ArrayMethods.UBound6(vtCodEspecie, 1)
            ' The species filter is built in the same way as in fCargaCtaEstr: an AND group of OR
            ' terms, one term for each entry from index 1.
            If i = 1 Then
                Sql = Sql & " AND (CodEspecie = '" & Replace(vtCodEspecie(i), "'", "''") & "'"
            Else
                Sql = Sql & " OR CodEspecie = '" & Replace(vtCodEspecie(i), "'", "''") & "'"
            End If
        Next i
        Sql = Sql & ")"

        '---------------------------------------------------------------------------------------------------
        dsetAux = HSIS.BDConexao.Execute(Sql)

        ' Senão achar vinculo, retornar 1, para significar que OK
        If dsetAux.EOF Then
            ' Only whether a row exists matters; the returned CodEspecie values are not read.
            fVerifVincFolha = 1
        Else
            fVerifVincFolha = 0
        End If

Sai_Rotina:

        If Not (dsetAux Is Nothing) Then
            dsetAux.Close()
        End If
        dsetAux = Nothing
        Sql = ""

        Exit Function

Trata_Erro:
        i = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Verif. Vinc. Folha x Espécie")
        Select Case i
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        fVerifVincFolha = -1
        Resume Sai_Rotina
        Resume
    End Function

    ''' <summary>
    ''' Finds an enabled calendar by trying four lookups in order and stopping at the first that
    ''' returns a row. It tries the company and branch, the company with branch 0, company '000'
    ''' with the fiscal branch from the GEF parameter, and finally company '000' with branch 0. On a
    ''' match it returns True and fills pCodCalend and pDenCalend from the first row; otherwise it
    ''' returns False and leaves them unchanged.
    ''' </summary>
    Private Function fBuscaCalendario(ByVal pCodEmpresa As String, ByVal PNroFilial As Short, ByRef pCodCalend As String, ByRef pDenCalend As String) As Boolean
        ' ------------------------------------------------------------------------------------
        ' Retorna Calendário ativo associado para uma dada Empresa/NroFilial
        ' ------------------------------------------------------------------------------------
        Dim Sql As String = ""

        Dim iRetorno As Short

        Dim dsetAux As ADODB.Recordset

        Dim sNroFilialFiscal As String = ""

        On Error GoTo Trata_Erro

        '----------------------------------------------------------------------------------
        ' Verificar se existe Calendário p/Lotação da ficha EPR.
        Sql = "SELECT * FROM FIN_CALEND_HEADER"
        ' Rows whose Habilitado is NULL or 0 are the only ones accepted here, and the same holds
        ' in every later lookup.
        Sql = Sql & " WHERE CodEmpresa = '" & Replace(pCodEmpresa, "'", "''") & "'"
        Sql = Sql & " AND NroFilial = " & CStr(PNroFilial)
        Sql = Sql & " AND (Habilitado Is Null OR Habilitado = 0)"

        dsetAux = HSIS.BDConexao.Execute(Sql)

        If Not dsetAux.EOF Then
            pCodCalend = dsetAux.Fields("CodCalend").Value
            pDenCalend = dsetAux.Fields("Descricao").Value
            fBuscaCalendario = True
            GoTo Sai_Funcao
        End If


        '----------------------------------------------------------------------------------
        ' Verificar se existe calendário EmpresaSede/Filial=0 na GEF
        dsetAux.Close()
        ' The recordset of each failed lookup is closed before the next query reuses the variable.
        dsetAux = Nothing
        Sql = "SELECT * FROM FIN_CALEND_HEADER"
        Sql = Sql & " WHERE CodEmpresa = '" & Replace(pCodEmpresa, "'", "''") & "'"
        Sql = Sql & " AND NroFilial = 0"
        Sql = Sql & " AND (Habilitado Is Null OR Habilitado = 0)"

        dsetAux = HSIS.BDConexao.Execute(Sql)

        If Not dsetAux.EOF Then
            pCodCalend = dsetAux.Fields("CodCalend").Value
            pDenCalend = dsetAux.Fields("Descricao").Value
            fBuscaCalendario = True
            GoTo Sai_Funcao
        End If

        '-------------------------------------------------------
        ' Verificar se existe calendário c/a empresa Sede
        dsetAux.Close()
        dsetAux = Nothing
        ' oFAD.CR_fGetParamGEF fills sNroFilialFiscal, which the next query converts with Val to
        ' pick the branch under company '000'.
        iRetorno = oFAD.CR_fGetParamGEF(2, pCodEmpresa, PNroFilial, 49, sNroFilialFiscal)

        Sql = "SELECT * FROM FIN_CALEND_HEADER"
        Sql = Sql & " WHERE CodEmpresa = '000'"
        Sql = Sql & " AND NroFilial = " & CStr(Val(sNroFilialFiscal))
        Sql = Sql & " AND (Habilitado Is Null OR Habilitado = 0)"

        dsetAux = HSIS.BDConexao.Execute(Sql)

        If Not dsetAux.EOF Then
            pCodCalend = dsetAux.Fields("CodCalend").Value
            pDenCalend = dsetAux.Fields("Descricao").Value
            fBuscaCalendario = True
            GoTo Sai_Funcao
        End If

        '----------------------------------------------------------------------------------
        ' Se ainda não tiver achato, ver se existe o identificador de default pois o eSocial
        ' existe uma regra operacional que diz que deve haver um calendário default cadastrado
        ' que deve ser associado a uma filial cujo Nro é igual a zero.
        dsetAux.Close()
        dsetAux = Nothing
        Sql = "SELECT * FROM FIN_CALEND_HEADER"
        Sql = Sql & " WHERE CodEmpresa = '000'"
        Sql = Sql & " AND NroFilial = 0"
        Sql = Sql & " AND (Habilitado Is Null OR Habilitado = 0)"

        dsetAux = HSIS.BDConexao.Execute(Sql)

        If Not dsetAux.EOF Then
            pCodCalend = dsetAux.Fields("CodCalend").Value
            pDenCalend = dsetAux.Fields("Descricao").Value
            fBuscaCalendario = True
            GoTo Sai_Funcao
        Else
            ' False is returned only after all four lookups find no enabled calendar; the error
            ' path also returns False.
            fBuscaCalendario = False
        End If

Sai_Funcao:

        If Not (dsetAux Is Nothing) Then
            dsetAux.Close()
        End If
        dsetAux = Nothing
        Sql = ""

        Exit Function

Trata_Erro:
        ' As in the other functions, 4 retries the statement, 5 resumes after it, and anything
        ' else returns False through the cleanup.
        iRetorno = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Busca Calendário")
        Select Case iRetorno
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
        fBuscaCalendario = False
        Resume Sai_Funcao
        Resume
    End Function

End Class
