Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Class f77GeraIntegracaoCPagar
    Inherits VBLibrary.VB6Form

    Dim dset As Recordset

    Dim vrCodGrupo As Short

    Dim lCodPessoaPsq As Integer
    Dim iNroFilialGer As Short

    Dim vtCodSubGrupo() As Short
    Dim vtCodContaEstrutMestra() As String
    Dim vtPercentual() As Double
    Dim vtCodGrupamento() As String
    Dim vtCodCentroResultado() As String

    Dim vtCaractOrganiz() As Short
    'Característica da Organização
    ' a. 1 - Empresa - indica que a sub-conta será gerada com o código da empresa na composição para obtenção da conta reduzida (lan.contabeis);
        '-------- Não gera ponto intermediário ---------
    ' b. 2 - SubEmpresa - indica que a sub-conta será gerada com o código da empresa na composição para obtenção da conta reduzida (lan.contabeis);
        '-------- Gera ponto intermediário de Empresa ---------
    ' c. 3 - Filial - indica que a sub-conta será gerada com o número da filial na composição para geração conta reduzida (lan.contabeis);
        '-------- Não gera ponto intermediário ---------
    ' d. 4 - Cobrança - Indica que serao gerados pontos intermediários com a codificação da empresa/filial/cobrança;
        '-------- Gera ponto intermediário de Empresa e Filial e Cobrança ---------
    ' e. 5 - Cliente - Não gera subconta (tratamento do contas à receber);
        '-------- Não gera ponto intermediário ---------
    ' f. 6 - Empresa/Filial/Centro de Custo - Indica que a sub-conta será gerada com o número da empresa/filial/cc para geração conta reduzida (lan.contabeis);
        '-------- Não gera ponto intermediário ---------
    ' g. 7 - Subempresa/filial/centro de custo - indica que a sub-conta será gerada com o número da empresa/filial/cc para geração conta reduzida (lan.contabeis);
        '-------- Gera ponto intermediário de Empresa ---------
    ' h. 8 - Centro de Custo - Indica que a sub-conta será gerada com o número do cc para geração conta reduzida (lan.contabeis);
        '-------- Não gera ponto intermediário ---------
    ' i. 9 - Centro de Resultado - Indica que a sub-conta será gerada com o número do cc para geração conta reduzida (lan.contabeis);
        '-------- Não gera ponto intermediário ---------
    ' j. 13 - Faixas de centros de custo - Deve ser introduzido um ponto intermediário de empresa;
        '-------- Não gera ponto intermediário ---------
    ' k. 18 - Profissional/Filial - Mesmo que a característica da organização 16;
    ' l. 19-Empresa com Geração de Registros Por Filial/Projeto/Colaborador – Indica que a sub-conta será gerada com o
        'número da Empresa (0s), número da filial (####), centro de custo (00000000), sub-conta (xxxxx) e projeto (projeto 8 dígitos);
        '-------- Não gera ponto intermediário ---------
    ' m. 20-Filial/Projeto – Indica que a sub-conta será gerada com o número da Empresa (0s), número da filial (####),
        'centro de custo (00000000), sub-conta(xxxxx) e projeto (projeto 8 dígitos), para a filial gerenciadora;
        '-------- Gera ponto intermediário de Empresa e Projeto ---------
    ' n. 22- Global com Geração de Registros por Projeto – Indica que a sub-conta será gerada com o
        '    número da Empresa (0s), número da filial (####), centro de custo (00000000), sub-conta (xxxxx) e projeto (projeto 8 dígitos);
        '-------- Gera ponto intermediário de Empresa e Projeto ---------
    ' o. 23-Global com Geração de Registros Por Centro de Custo/Projeto – Indica que a sub-conta será gerada com o
    '    número da Empresa (0s), número da filial (###), centro de custo (xxxxxxxx), sub-conta (xxxxx) e projeto (projeto 8 dígitos);
        '-------- Gera ponto intermediário de Empresa e Projeto ---------
    ' p. 32-Item de Contabilização - Indica que haverão lançamentos contábeis para cada pessoa & Maior Vinculacao Ativa na data
        '-------- Não gera ponto intermediário ---------
    ' q. 33-Item de Contabilização - Indica que haverão lançamentos contábeis para cada pessoa & item forma de Pagto/ Folha & Maior Vinculacao Ativa na data
        '-------- Não gera ponto intermediário ---------
    ' r. 34-Subormação do Colaborador - Não gera subconta (registros auxiliares ficam na própria tabela de pessoal);
        '-------- Não gera ponto intermediário ---------
    ' s. 119440-Empresa com Geração de Registros Por Filial/Projeto/Colaborador/ Atividade – Indica que a sub-conta será gerada com o
    '    número da Empresa (0s), número da filial (####), centro de custo (00000000), sub-conta (xxxxx) e projeto (projeto 8 dígitos);
        '-------- Não gera ponto intermediário ---------
    ' t. 20940-Filial/Projeto/ Atividade – Indica que a sub-conta será gerada com o número da Empresa (0s), número da filial (####),
        'centro de custo (00000000), sub-conta(xxxxx) e projeto(projeto 8 dígitos) e Atividade (codigo de 5 digitos), para a filial gerenciadora;
        '-------- Gera ponto intermediário de Empresa e Projeto ---------
    ' u. 122440- Global com Geração de Registros por Projeto/ Atividade – Indica que a sub-conta será gerada com o
    ' número da Empresa (0s), número da filial (####), centro de custo (00000000), sub-conta (xxxxx) e projeto (projeto 8 dígitos);
    ' e Atividade (codigo de 5 digitos)
        '-------- Gera ponto intermediário de Empresa e Projeto ---------
    ' v. 123440-Global com Geração de Registros Por Centro de Custo/Projeto/ Atividade – Indica que a sub-conta será gerada com o
    ' número da Empresa (0s), número da filial (###), centro de custo (xxxxxxxx), sub-conta (xxxxx) e projeto (projeto 8 dígitos) e
    ' Atividade (codigo de 5 digitos)
    ' x. 36-Plano de Beneficio - Idem a abrangencia 16 com tratamento de Plano de Beneficio
    ' w. 37-Plano de Beneficio /pessoa - Idem a abrangencia 17 com tratamento de Plano de Beneficio
    ' y. 123143-Empresa com Geracao de Registros por Centro de Custo
        '-------- Gera ponto intermediário de Empresa e Projeto ---------
    ' z. 145240 - Global com Geração de Registros Por Filial/CentroCusto/MestreDet.Obra/Projeto/Atividade
    ' aa. 122443 - Global com Geração de Registros Por Filial/CentroCusto/MestreDet.Obra/Projeto/Atividade € CONTA P/MDO
    ' ab. 1434 - Global com Geração de Registros Por Filial/CentroCusto/MestreDet.Obra, sem € CONTA P/MDO
    ' bb: 1454 - Global com Geração de Registros Por Filial/CentroCusto/MestreDet.Obra/Projeto/Atividade€ CONTA P/MDO

    Dim vtCodEspecie() As String
    Dim vtFloutDtTitulo() As Short
    Dim vtNroDiasFlout() As Short
    Dim vtSinalFlout() As Short
    Dim vtPagtoTitulo() As Short
    Dim vtUtilizaCalendario() As Short
    Dim vtCSGI() As Short
    Dim vtCSGF() As Short
    Dim iCtblTransf As Short
    Dim compet_ant As Integer

    ''' <summary>
    ''' Loads the accounting subgroups of vrCodGrupo for the chart of accounts vrTpPlanoUtl into
    ''' parallel arrays, one entry per subgroup, master account and species. Returns 0 on success.
    ''' Returns -1 when nothing is linked, when a scope conflicts with the project allocation type,
    ''' or on error.
    ''' </summary>
    Private Function fCargaCtaEstr() As Short
        Dim i As Short
        Dim VinicCC As Short
        Dim vAux4 As String
        Dim X As Object
        Dim rSet As Recordset
        Dim vSgCN As Short
        Dim vContSG As Short
        Dim sMsg As String
        Dim Contva As Boolean

        Dim contvl As Boolean

        On Error GoTo TrataErro

        sMsg = ""
        Contva = False
        contvl = False

        ' Reset so a value from an earlier load does not survive when no PA, PDC or PDD row is
        ' found.
        iCtblTransf = 0

        '... Carrega vetores arquivos
        '    ========================

        '... contabilização por subgrupo no Sinergia x Trf. p/Cta. Reservada
        Sql = "SELECT Max(gsgCodSubGrupo) AS M"
        Sql = Sql & " FROM GRUPAMENTO"
        Sql = Sql & " WHERE gsgCodEmpresa ='" & Replace(P_EmpRubrica, "'", "''") & "'"
        Sql = Sql & " AND gsgCodGrupo = " & Str(vrCodGrupo)
        rSet = HSIS.BDConexao.Execute(Sql)

        ' A group with no subgroups leaves vSgCN at 0. The next query then finds no rows and the
        ' function returns -1 before any array is indexed.
        If rSet.EOF Then
            vSgCN = 0
        Else
            If IsDBNull(rSet.Fields("m").Value) Then
                vSgCN = 0
            Else
                vSgCN = rSet.Fields("m").Value
            End If
        End If

        ' Both arrays are indexed by subgroup code, not by row. The next query joins GRUPAMENTO
        ' for the same company and group, so no code read there exceeds vSgCN.
        ReDim vtCSGI(vSgCN)
        ReDim vtCSGF(vSgCN)

        Sql = "SELECT GRUPAMENTO_CONTABILIZACAO.*, gsgCodGrupamento, cstCaractOrganiz, FIN_ESPECIE_PAGTO.*"
        Sql = Sql & " FROM GRUPAMENTO_CONTABILIZACAO, GRUPAMENTO, CONTA_ESTRUTURA, FIN_ESPECIE_PAGTO"
        Sql = Sql & " WHERE gcoCodEmpresa ='" & Replace(P_EmpRubrica, "'", "''") & "'"
        Sql = Sql & " AND gcoCodGrupo = " & Str(vrCodGrupo)
        ' Concatenating with "" turns a Null in the untyped vrTpPlanoUtl into an empty string
        ' before Replace.
        Sql = Sql & " AND gcoCodPlanoContas = '" & Replace("" & vrTpPlanoUtl, "'", "''") & "'"

        ' Associação com o grupamento
        Sql = Sql & " AND gcoCodEmpresa = gsgCodEmpresa"
        Sql = Sql & " AND gcoCodGrupo = gsgCodGrupo"
        Sql = Sql & " AND gcoCodSubGrupo = gsgCodSubGrupo"

        ' Trata a conta estrutura
        Sql = Sql & " AND gcoCodPlanoContas = cstCodPlanoContas"
        Sql = Sql & " AND gcoCodContaEstrutMestra = cstCodContaEstrutMestra"
        Sql = Sql & " AND cstCodEmpresa = '" & Replace(P_EmpPlnContbl, "'", "''") & "'"

        ' Trata a especie de pagamento
        Sql = Sql & " AND cstCodEmpresa = CodEmpresaPlanoContas"
        Sql = Sql & " AND cstCodPlanoContas=CodPlanoContas"
        Sql = Sql & " AND cstCodContaEstrutMestra = CodContaEstruturaMestra"

        ' Needs at least one species at index 1 or above, because the parenthesis is opened only
        ' at i = 1 and is closed after the loop.
        For i = 1 To UBound(vtCodEspecie)
            If i = 1 Then
                Sql = Sql & " AND (CodEspecie = '" & Replace(vtCodEspecie(i), "'", "''") & "'"
            Else
                Sql = Sql & " OR CodEspecie = '" & Replace(vtCodEspecie(i), "'", "''") & "'"
            End If
        Next i

        Sql = Sql & ")"

        Sql = Sql & " ORDER BY gcoCodSubGrupo, cstNatureza, gcoCodContaEstrutMestra ASC"

        rSet.Close()

        rSet = HSIS.BDConexao.Execute(Sql)

        ' Reached when no subgroup of the group links to a master account of any selected species
        ' under the current chart of accounts.
        If rSet.EOF Then
            MsgBox("Inconsistência na vinculação dos subgrupos contábeis à(s) conta(s) mestra(s) vinculada(s) à(s) especie(s) selecionadas!", MsgBoxStyle.Critical, "Crítica")
            fCargaCtaEstr = -1
            GoTo Sair
        End If

        VinicCC = 0
        vContSG = 0


        ' iCtblTransf ends as 2 if any row has grouping PDC or PDD, 1 if PA appears without them,
        ' otherwise 0. The guard keeps 2 from being lowered whatever the row order.
        While Not rSet.EOF
            If UCase("" & rSet.Fields("gsgCodGrupamento").Value) = "PDC" _
            Or UCase("" & rSet.Fields("gsgCodGrupamento").Value) = "PDD" Then
                iCtblTransf = 2
            ElseIf UCase("" & rSet.Fields("gsgCodGrupamento").Value) = "PA" Then
                If iCtblTransf <> 2 Then
                    iCtblTransf = 1
                End If
            End If

            vContSG = vContSG + 1
            If VinicCC = 0 Then
                ' vtCSGI and vtCSGF map each subgroup code to the first and last row position of
                ' that subgroup in the loaded arrays. This only works because the query orders by
                ' gcoCodSubGrupo. Example: subgroup 1 with three rows and subgroup 2 with two rows
                ' give vtCSGI(1)=1, vtCSGF(1)=3, vtCSGI(2)=4, vtCSGF(2)=5.
                vtCSGI(rSet.Fields("gcoCodSubGrupo").Value) = vContSG
                vAux4 = rSet.Fields("gcoCodSubGrupo").Value
                VinicCC = 1
            Else
                If rSet.Fields("gcoCodSubGrupo").Value <> vAux4 Then
                    vtCSGF(vAux4) = vContSG - 1
                    vtCSGI(rSet.Fields("gcoCodSubGrupo").Value) = vContSG
                    vAux4 = rSet.Fields("gcoCodSubGrupo").Value
                End If
            End If

            i = vContSG

            ' All parallel arrays grow together so one index i addresses the same row in every one
            ' of them.
            ReDim Preserve vtCodSubGrupo(i)
            ReDim Preserve vtCodContaEstrutMestra(i)
            ReDim Preserve vtPercentual(i)
            ReDim Preserve vtCodGrupamento(i)
            ReDim Preserve vtCodCentroResultado(i)
            ReDim Preserve vtCaractOrganiz(i)
            ' From here on vtCodEspecie holds the species of each loaded row instead of the list
            ' used in the filter above, and fVerifVincFolha filters on these contents. Position 0
            ' is never filled here.
            ReDim Preserve vtCodEspecie(i)

            ReDim Preserve vtFloutDtTitulo(i)
            ReDim Preserve vtNroDiasFlout(i)
            ReDim Preserve vtSinalFlout(i)
            ReDim Preserve vtPagtoTitulo(i)
            ReDim Preserve vtUtilizaCalendario(i)

            vtCodSubGrupo(i) = rSet.Fields("gcoCodSubGrupo").Value
            vtCodContaEstrutMestra(i) = rSet.Fields("gcoCodContaEstrutMestra").Value
            vtPercentual(i) = oLib.CR_fFormataValor(rSet.Fields("gcoPercentual").Value)
            vtCodGrupamento(i) = rSet.Fields("gsgCodGrupamento").Value
            vtCodCentroResultado(i) = "" & rSet.Fields("gcoReserva").Value
            vtCaractOrganiz(i) = rSet.Fields("cstCaractOrganiz").Value

            ' Null columns become "" or 0 here so readers of these arrays need no DBNull test.
            If IsDBNull(rSet.Fields("CodEspecie").Value) Then
                vtCodEspecie(i) = ""
            Else
                vtCodEspecie(i) = rSet.Fields("CodEspecie").Value
            End If

            If IsDBNull(rSet.Fields("UtilizaCalendario").Value) Then
                vtUtilizaCalendario(i) = 0
            Else
                vtUtilizaCalendario(i) = rSet.Fields("UtilizaCalendario").Value
            End If

            If IsDBNull(rSet.Fields("FloutDtTitulo").Value) Then
                vtFloutDtTitulo(i) = 0
            Else
                vtFloutDtTitulo(i) = rSet.Fields("FloutDtTitulo").Value
            End If

            If IsDBNull(rSet.Fields("NroDiasFlout").Value) Then
                vtNroDiasFlout(i) = 0
            Else
                vtNroDiasFlout(i) = rSet.Fields("NroDiasFlout").Value
            End If

            If IsDBNull(rSet.Fields("SinalFlout").Value) Then
                vtSinalFlout(i) = 0
            Else
                vtSinalFlout(i) = rSet.Fields("SinalFlout").Value
            End If

            If IsDBNull(rSet.Fields("PagtoTitulo").Value) Then
                vtPagtoTitulo(i) = 0
            Else
                vtPagtoTitulo(i) = rSet.Fields("PagtoTitulo").Value
            End If

            '***************************************************************************************
            '... Abrangências que não deveriam ocorrer se o parâmetro do cti de Rateio está como P = P/Projeto
            If rSet.Fields("cstCaractOrganiz").Value = 19 _
            Or rSet.Fields("cstCaractOrganiz").Value = 20 _
            Or rSet.Fields("cstCaractOrganiz").Value = 22 _
            Or rSet.Fields("cstCaractOrganiz").Value = 23 Then
                Contva = True
            End If

            '... Abrangências que só deveriam ocorrer se o parâmetro do cti de Rateio está como P = P/Projeto
            If rSet.Fields("cstCaractOrganiz").Value = 21 _
            Or rSet.Fields("cstCaractOrganiz").Value = 24 _
            Or rSet.Fields("cstCaractOrganiz").Value = 25 _
            Or rSet.Fields("cstCaractOrganiz").Value = 26 Then
                contvl = True
            End If
            '***************************************************************************************

            vtCSGF(rSet.Fields("gcoCodSubGrupo").Value) = vContSG

            rSet.MoveNext()

        End While

        ' Scopes 19, 20, 22 and 23 are refused with project allocation (CT_TipoRateioProjeto not 0),
        ' and scopes 21, 24, 25 and 26 need it. Only one branch can fire. The arrays stay loaded
        ' even when -1 is returned.
        If Contva And CTLib.CT_TipoRateioProjeto <> 0 Then
            sMsg = "As abrangências 19-Empresa com geração de registros por filial/projeto/colaborador, 20-"
            sMsg = sMsg + "Filal/Projeto, 22-Global com geração de Registros por Projeto e 23-Global com geração"
            sMsg = sMsg + " de registros por centro de custo e projeto"
            sMsg = sMsg + " só podem ser utilizadas quando a contabilização for gerada a partir"
            sMsg = sMsg + " do rateio por projeto."
            Call MsgBox(sMsg, MsgBoxStyle.Critical)
            fCargaCtaEstr = -1
        ElseIf contvl And CTLib.CT_TipoRateioProjeto = 0 Then
            sMsg = "As abrangências 21-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Projeto/Atividade, "
            sMsg = sMsg + "24-Global com Geração de Registros por Filial/CentroCusto/M.D.O. "
            sMsg = sMsg + ", 25-Global com Geração de Registros por Filial/CentroCusto/M.D.O./ (Conta p/M.D.O.) "
            sMsg = sMsg + "e 26-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Projeto/Atividade (Conta p/M.D.O.)"
            sMsg = sMsg + " só podem ser utilizadas quando a contabilização for gerada a partir"
            sMsg = sMsg + " do rateio por projeto/atividade."
            Call MsgBox(sMsg, MsgBoxStyle.Critical)
            fCargaCtaEstr = -1
        Else
            fCargaCtaEstr = 0
        End If

Sair:

        ' rSet is still Nothing if the error came before the first Execute. State 0 is a closed
        ' recordset, which is not closed again.
        If Not rSet Is Nothing Then
            If Not rSet.State = ADODB.ObjectStateEnum.adStateClosed Then
                rSet.Close()
            End If
        End If
        rSet = Nothing

        Exit Function

TrataErro:

        ' Retry re-runs the failing statement and Ignore continues with the next one. Any other
        ' answer returns -1.
        i = oErr.CR_TrataErros(VB.Err.Number, VB.Err.Description, False, "CargaContaEstrutura")
        If i = vbRetry Then
            Resume
        ElseIf i = vbIgnore Then
            Resume Next
        End If

        fCargaCtaEstr = -1

        GoTo Sair

    End Function

    ''' <summary>
    ''' Returns 1 only when the person's latest payroll header for compet_ant is in the same company
    ''' as the current dset row but in another branch. In that case it fills the company, branch,
    ''' work location and cost center of that header. Returns 0 when no header exists, when company
    ''' and branch both match, or when the company differs. Returns -1 when the work location has no
    ''' cost center, or on error. lCodPessoaPsq, compet_ant and the dset row must be set first.
    ''' </summary>
    Private Function fVerifFFTransf() As Short
        Dim i As Short
        Dim X As Object
        Dim rSet As Recordset

        On Error GoTo TrataErro

        ' Cleared first so values from the previous person never survive a return of 0.
        sCodEmpr = ""
        iNroFilialGer = 0
        sCodLotacGer = ""
        sCodCCustoGer = ""

        '... verifica empresa/filial/lotação/centro de custo da ficha financeira
        '    ========================================================================
        Sql = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao"
        Sql = Sql & " FROM FICHAFINANC_HEADER"
        Sql = Sql & " WHERE fihCodPessoa = " & lCodPessoaPsq
        Sql = Sql & " AND fihDataCompet = " & compet_ant
        ' Only the first row is read, so the header with the latest validity start, then the
        ' latest payment date, decides.
        Sql = Sql & " ORDER BY fihDtInicVigencia DESC,fihDataPagto DESC"
        rSet = HSIS.BDConexao.Execute(Sql)

        If rSet.EOF Then
            fVerifFFTransf = 0
        Else
            If rSet.Fields("fihCodEmpresa").Value = dset.Fields("rtlCodEmpresa").Value _
            And rSet.Fields("fihNroFilial").Value = dset.Fields("rtlNroFilial").Value Then
                fVerifFFTransf = 0
            ElseIf rSet.Fields("fihCodEmpresa").Value <> dset.Fields("rtlCodEmpresa").Value Then
                fVerifFFTransf = 0
            Else
                sCodEmpr = rSet.Fields("fihCodEmpresa").Value
                iNroFilialGer = rSet.Fields("fihNroFilial").Value
                sCodLotacGer = rSet.Fields("fihCodLotacao").Value

                Sql = "SELECT * FROM MAPA_CUSTO"
                ' With P_EmpLotac "000", work locations are mapped under that shared company code
                ' instead of the header's company.
                If P_EmpLotac = "000" Then
                    Sql = Sql & " WHERE mapCodEmpresa = '" & Replace(P_EmpLotac, "'", "''") & "'"
                Else
                    Sql = Sql & " WHERE mapCodEmpresa = '" & Replace(sCodEmpr, "'", "''") & "'"
                End If
                Sql = Sql & " AND mapCodLotacao = '" & Replace(sCodLotacGer, "'", "''") & "'"
                rSet.Close()
                rSet = HSIS.BDConexao.Execute(Sql)

                If Not rSet.EOF Then
                    sCodCCustoGer = rSet.Fields("mapCodCentroCusto").Value
                Else
                    MsgBox("Lotação sem centro de custo vinculado! - Lot.: " & sCodLotacGer, MsgBoxStyle.Critical, "VerifFichaTransf")
                    fVerifFFTransf = -1
                    GoTo Sair
                End If

                fVerifFFTransf = 1

            End If
        End If

Sair:

        If Not rSet Is Nothing Then
            If Not rSet.State = ADODB.ObjectStateEnum.adStateClosed Then
                rSet.Close()
            End If
        End If
        rSet = Nothing

        Exit Function

TrataErro:

        i = oErr.CR_TrataErros(VB.Err.Number, VB.Err.Description, False, "Verif. Transf. Ficha Financeira")

        If i = vbRetry Then
            Resume
        ElseIf i = vbIgnore Then
            Resume Next
        End If

        fVerifFFTransf = -1

        GoTo Sair

    End Function

    ''' <summary>
    ''' Returns 1 when every work location of P_EmpLotac has a MAPA_CUSTO entry, 0 when at least one
    ''' lacks one, and -1 on error. 1 is the passing result.
    ''' </summary>
    Private Function fVerVincLot() As Short
        Dim sSql As String
        Dim i As Short
        Dim X As Object
        Dim rSet As Recordset

        sSql = ""

        On Error GoTo TrataErro

        '... verifica se existem lotações sem centro de custo associado
        sSql = "SELECT lotCodLotacao" _
             & " FROM LOTACAO" _
             & " WHERE lotCodEmpresa='" & Replace(P_EmpLotac, "'", "''") & "'"
        sSql = sSql & " AND lotCodLotacao NOT IN" _
            & " (SELECT mapCodLotacao" _
            & " FROM MAPA_CUSTO" _
            & " WHERE mapCodEmpresa='" & Replace(P_EmpLotac, "'", "''") & "')"

        rSet = HSIS.BDConexao.Execute(sSql)

        If rSet.EOF Then
            fVerVincLot = 1
        Else
            fVerVincLot = 0
        End If

Sair:
        If Not rSet Is Nothing Then
            If Not rSet.State = ADODB.ObjectStateEnum.adStateClosed Then
                rSet.Close()
            End If
        End If
        rSet = Nothing
        sSql = ""
        Exit Function

TrataErro:

        i = oErr.CR_TrataErros(VB.Err.Number, VB.Err.Description, False, "Verif. vinc. Lotação x CCusto")
        If i = vbRetry Then
            Resume
        ElseIf i = vbIgnore Then
            Resume Next
        End If

        fVerVincLot = -1
        GoTo Sair
    End Function

    ''' <summary>
    ''' Returns 1 when the payroll is linked to none of the species in vtCodEspecie, 0 when it is
    ''' linked to at least one, and -1 on error. Needs at least one species at index 1 or above so
    ''' the parenthesis closed after the loop is opened.
    ''' </summary>
    Private Function fVerifVincFolha(ByVal pCodFolha As String) As Short
        Dim sSql As String
        Dim i As Short
        Dim X As Object

        Dim rsVinc As Recordset

        sSql = ""

        On Error GoTo TrataErro

        sSql = "SELECT CodEspecie FROM FIN_ESPECIE_PAGTO_FOLHA WHERE CodFolha='" & Replace(pCodFolha, "'", "''") & "'"

        For i = 1 To UBound(vtCodEspecie)
            If i = 1 Then
                sSql = sSql & " AND (CodEspecie = '" & Replace(vtCodEspecie(i), "'", "''") & "'"
            Else
                sSql = sSql & " OR CodEspecie = '" & Replace(vtCodEspecie(i), "'", "''") & "'"
            End If
        Next i
        sSql = sSql & ")"

        rsVinc = HSIS.BDConexao.Execute(sSql)

        If rsVinc.EOF Then
            fVerifVincFolha = 1
        Else
            fVerifVincFolha = 0
        End If

Sair:
        If Not rsVinc Is Nothing Then
            If Not rsVinc.State = ADODB.ObjectStateEnum.adStateClosed Then
                rsVinc.Close()
            End If
        End If

        rsVinc = Nothing

        sSql = ""

        Exit Function

TrataErro:

        i = oErr.CR_TrataErros(VB.Err.Number, VB.Err.Description, False, "Verif. Vinc. Folha x Espécie")
        If i = vbRetry Then
            Resume

        ElseIf i = vbIgnore Then
            Resume Next
        End If

        fVerifVincFolha = -1

        GoTo Sair
        Resume

    End Function

End Class
