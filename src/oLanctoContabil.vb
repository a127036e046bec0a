' Represents one accounting entry and persists it with ADO through a connection the caller assigns
' to BD. The caller fills the key and amount properties, then calls Salva for LANCAMENTO_CONTABIL
' or SalvaProjAtiv for LCTO_CONTABIL_PROJ_ATIV. In mode 0 each of these first looks for a row with
' the same key; when one is found, the stored amount is added to the new amount and the row is
' updated instead of inserted. Salva also writes LANCAMENTO_CONTABIL_COMPL when CdCustom holds one
' of three listed codes. Exclui and ExcluiProjAtiv delete by company code, and all four operations
' report through Retorno: 0 on success, 2 once the error handler has run.
Imports CR77Lib.oLib
Imports CR77Lib.oErr

Class oLanctoContabil
    Implements IDisposable


    Dim mvarChaveExiste As Boolean = False
    Dim mvarBuscaChave As Boolean = False
    ''' <summary>
    ''' Connection assigned through BD and used by every SQL statement in the class. Dispose does
    ''' not close it, so its lifetime stays with the caller.
    ''' </summary>
    Dim mvarCn As ADODB.Connection = Nothing
    ''' <summary>
    ''' Recordset that is only ever closed, in Class_Terminate_VB6. The saving methods use their own
    ''' local recordset instead.
    ''' </summary>
    Dim mvarDset As ADODB.Recordset = Nothing

    ''' <summary>
    ''' Status read through Retorno. It is 0 after a successful Salva, SalvaProjAtiv, Exclui or
    ''' ExcluiProjAtiv and 2 when one of them reached its error handler. It keeps the last outcome
    ''' until the next call.
    ''' </summary>
    Dim mvarRetorno As Short
    Dim mvarTotalSet As Boolean
    Dim mvarOrdemSet As Short
    Dim mvarTipoBanco As Short = -1
    ''' <summary>
    ''' Prefixed directly to each table name with no separator added, so any value placed here must
    ''' carry its own trailing separator, for example "SCH." to give "SCH.LANCAMENTO_CONTABIL".
    ''' </summary>
    Dim mvarBDEsquema As String = ""

    'variáveis locais 
    Private mlctCodEmpresa As String = ""
    ''' <summary>
    ''' Competence period, written into SQL as a bare number with no quotes, both in WHERE clauses
    ''' and in VALUES lists.
    ''' </summary>
    Private mlctDataCompet As Integer
    Private mlctCodPlanoContas As String = ""
    Private mlctCodContaEstrutMestra As String = ""
    Private mlctCodContaEstrutDetalhe As String = ""
    Private mlctNatureza As String = ""
    Private mlctCodContabDebito As String = ""
    Private mlctCentroCustoDebito As String = ""
    Private mlctCodContabCredito As String = ""
    Private mlctCentroCustoCredito As String = ""

    ''' <summary>
    ''' Amount to post. In mode 0, when a matching row exists, the save methods overwrite this field
    ''' with the sum of itself and the stored amount. After the call it therefore holds the
    ''' accumulated total, not the value the caller assigned.
    ''' </summary>
    Private mlctValorLancamento As Double
    Private mlctDescrHistorico As String = ""
    Private mlctDescrComplHist As String = ""
    ''' <summary>
    ''' Part of the lookup and update key only in LCTO_CONTABIL_PROJ_ATIV. Salva neither reads nor
    ''' writes it.
    ''' </summary>
    Private mlctChvIdentificacao As String = ""
    ''' <summary>
    ''' Branch number, written unquoted as a number by SalvaProjAtiv only.
    ''' </summary>
    Private mlctNroFilial As Short

    '---------------------------------------------------------------------------------
    'Tabela LCTO_CONTABIL_PROJ_ATIV
    'ESPECIFICO DE CLIENTE
    '---------------------------------------------------------------------------------
    Private mlctCodMaoObra As String = ""
    ''' <summary>
    ''' These project and activity fields are written only by SalvaProjAtiv, on both its insert and
    ''' update paths.
    ''' </summary>
    Private mlctClasseFinanceira As String = ""
    Private mlctTime As String = ""
    Private mlctProjeto As String = ""
    Private mlctPatrimonioAfetacao As String = ""
    Private mlctAtividadeProjeto As String = ""

    '---------------------------------------------------------------------------------
    'Tabela LANCAMENTO_CONTABIL_COMPL
    'ESPECIFICO DE CLIENTE
    '---------------------------------------------------------------------------------
    Private mlctCodigoArea As String = ""
    ''' <summary>
    ''' Area fields go only to LANCAMENTO_CONTABIL_COMPL, and only when CdCustom matches one of the
    ''' codes in Salva's Select Case.
    ''' </summary>
    Private mlctDenominacaoArea As String = ""


    ''' <summary>
    ''' Selects the extra LANCAMENTO_CONTABIL_COMPL handling in Salva and Exclui. Any value outside
    ''' the three listed codes, including an unset one, skips that table entirely.
    ''' </summary>
    Private mvarCdCustom As String = ""
    Private mvarCentroCustoApoio As String = ""

    '---------------------------------------------------------------------------------
    'Tabela LANCAMENTO_CONTABIL_COMPL
    'ESPECIFICO DE CLIENTE
    '---------------------------------------------------------------------------------
    Private mlctReferenciaLancamento As Double
    ''' <summary>
    ''' ReferenciaLancamento is stored only when CdCustom is "CST0075". Code_E and Code_F are stored
    ''' only by SalvaProjAtiv.
    ''' </summary>
    Private mlctCode_E As String = ""
    Private mlctCode_F As String = ""


    Public Property CodEmpresa() As String
        Get
            CodEmpresa = mlctCodEmpresa
        End Get
        Set(ByVal value As String)
            mlctCodEmpresa = value
        End Set
    End Property

    Public Property DataCompet() As Integer
        Get
            DataCompet = mlctDataCompet
        End Get
        Set(ByVal value As Integer)
            mlctDataCompet = value
        End Set
    End Property

    Public Property CodPlanoContas() As String
        Get
            CodPlanoContas = mlctCodPlanoContas
        End Get
        Set(ByVal value As String)
            mlctCodPlanoContas = value
        End Set
    End Property

    Public Property CodContaEstrutMestra() As String
        Get
            CodContaEstrutMestra = mlctCodContaEstrutMestra
        End Get
        Set(ByVal value As String)
            mlctCodContaEstrutMestra = value
        End Set
    End Property

    Public Property CodContaEstrutDetalhe() As String
        Get
            CodContaEstrutDetalhe = mlctCodContaEstrutDetalhe
        End Get
        Set(ByVal value As String)
            mlctCodContaEstrutDetalhe = value
        End Set
    End Property

    Public Property Natureza() As String
        Get
            Natureza = mlctNatureza
        End Get
        Set(ByVal value As String)
            mlctNatureza = value
        End Set
    End Property

    Public Property CodContabDebito() As String
        Get
            CodContabDebito = mlctCodContabDebito
        End Get
        Set(ByVal value As String)
            mlctCodContabDebito = value
        End Set
    End Property

    Public Property CentroCustoDebito() As String
        Get
            CentroCustoDebito = mlctCentroCustoDebito
        End Get
        Set(ByVal value As String)
            mlctCentroCustoDebito = value
        End Set
    End Property

    Public Property CodContabCredito() As String
        Get
            CodContabCredito = mlctCodContabCredito
        End Get
        Set(ByVal value As String)
            mlctCodContabCredito = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, because the code is consulted internally by Salva and Exclui and never exposed
    ''' back to callers.
    ''' </summary>
    Public WriteOnly Property CdCustom() As String
        Set(ByVal value As String)
            mvarCdCustom = value
        End Set
    End Property
    Public Property CentroCustoCredito() As String
        Get
            CentroCustoCredito = mlctCentroCustoCredito
        End Get
        Set(ByVal value As String)
            mlctCentroCustoCredito = value
        End Set
    End Property

    Public Property CentroCustoApoio() As String
        Get
            CentroCustoApoio = mvarCentroCustoApoio
        End Get
        Set(ByVal value As String)
            mvarCentroCustoApoio = value
        End Set
    End Property

    Public Property CodigoArea() As String
        Get
            CodigoArea = mlctCodigoArea
        End Get
        Set(ByVal value As String)
            mlctCodigoArea = value
        End Set
    End Property

    Public Property DenominacaoArea() As String
        Get
            DenominacaoArea = mlctDenominacaoArea
        End Get
        Set(ByVal value As String)
            mlctDenominacaoArea = value
        End Set
    End Property

    Public Property Time() As String
        Get
            Time = mlctTime
        End Get
        Set(ByVal value As String)
            mlctTime = value
        End Set
    End Property

    Public Property Projeto() As String
        Get
            Projeto = mlctProjeto
        End Get
        Set(ByVal value As String)
            mlctProjeto = value
        End Set
    End Property
    Public Property PatrimonioAfetacao() As String
        Get
            PatrimonioAfetacao = mlctPatrimonioAfetacao
        End Get
        Set(ByVal value As String)
            mlctPatrimonioAfetacao = value
        End Set
    End Property

    Public Property AtividadeProjeto() As String
        Get
            AtividadeProjeto = mlctAtividadeProjeto
        End Get
        Set(ByVal value As String)
            mlctAtividadeProjeto = value
        End Set
    End Property

    Public Property ClasseFinanceira() As String
        Get
            ClasseFinanceira = mlctClasseFinanceira
        End Get
        Set(ByVal value As String)
            mlctClasseFinanceira = value
        End Set
    End Property

    Public Property CodMaoObra() As String
        Get
            CodMaoObra = mlctCodMaoObra
        End Get
        Set(ByVal value As String)
            mlctCodMaoObra = value
        End Set
    End Property

    Public Property NroFilial() As Short
        Get
            NroFilial = mlctNroFilial
        End Get
        Set(ByVal value As Short)
            mlctNroFilial = value
        End Set
    End Property

    Public Property ChvIdentificacao() As String
        Get
            ChvIdentificacao = mlctChvIdentificacao
        End Get
        Set(ByVal value As String)
            mlctChvIdentificacao = value
        End Set
    End Property

    Public Property ValorLancamento() As Double
        Get
            ValorLancamento = mlctValorLancamento
        End Get
        Set(ByVal value As Double)
            mlctValorLancamento = value
        End Set
    End Property

    Public Property DescrHistorico() As String
        Get
            DescrHistorico = mlctDescrHistorico
        End Get
        Set(ByVal value As String)
            mlctDescrHistorico = value
        End Set
    End Property

    Public Property DescrComplHist() As String
        Get
            DescrComplHist = mlctDescrComplHist
        End Get
        Set(ByVal value As String)
            mlctDescrComplHist = value
        End Set
    End Property

    Public Property ReferenciaLancamento() As Double
        Get
            ReferenciaLancamento = mlctReferenciaLancamento
        End Get
        Set(ByVal value As Double)
            mlctReferenciaLancamento = value
        End Set
    End Property

    Public Property Code_E() As String
        Get
            Code_E = mlctCode_E
        End Get
        Set(ByVal value As String)
            mlctCode_E = value
        End Set
    End Property

    Public Property Code_F() As String
        Get
            Code_F = mlctCode_F
        End Get
        Set(ByVal value As String)
            mlctCode_F = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a connection also sets the internal total flag to True, which overrides any
    ''' earlier TotalSet value. The connection must be assigned before any save or delete, because
    ''' every SQL statement runs through it.
    ''' </summary>
    Public Property BD() As ADODB.Connection
        Get
            BD = mvarCn
        End Get
        Set(ByVal vData As ADODB.Connection)

            mvarCn = vData
            mvarTotalSet = True
        End Set
    End Property

    ''' <summary>
    ''' 0 after success, 2 after a handled error. A fresh instance reads 0 before any operation has
    ''' run.
    ''' </summary>
    Public ReadOnly Property Retorno() As Short
        Get
            Retorno = mvarRetorno
        End Get
    End Property

    ''' <summary>
    ''' Only stores the flag. BD's setter forces it to True again, so the order of assignment
    ''' decides the final value.
    ''' </summary>
    Public WriteOnly Property TotalSet() As Boolean
        Set(ByVal vData As Boolean)
            mvarTotalSet = vData
        End Set
    End Property

    Public WriteOnly Property TipoBanco() As Short
        Set(ByVal vData As Short)
            mvarTipoBanco = vData
        End Set
    End Property

    Public WriteOnly Property OrdemSet() As Short
        Set(ByVal vData As Short)
            mvarOrdemSet = vData

        End Set
    End Property

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling each apostrophe. For example,
    ''' D'AGUA becomes D''AGUA, so the quote cannot end the literal early. The save and delete
    ''' methods apply it to key columns and WHERE clauses; other text columns go through
    ''' CR_fCheckTexto instead.
    ''' </summary>
    Private Function fSqlTexto(ByVal pValor As String) As String
        fSqlTexto = Replace(pValor, "'", "''")
    End Function

    ''' <summary>
    ''' Saves the entry to LANCAMENTO_CONTABIL, plus LANCAMENTO_CONTABIL_COMPL for the listed custom
    ''' codes. The key is company, period, chart of accounts, master and detail structure, and debit
    ''' and credit cost centres. Mode 0 reads first and either accumulates into an existing row or
    ''' inserts a new one; any other mode inserts without reading. Errors go to CR_TrataErros and
    ''' set Retorno to 2 instead of propagating.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short)
        'pModo(0-Cria/Altera  1-Inclui
        On Error GoTo TrataErro

        Dim mrtDados As ADODB.Recordset
        Dim mAtu_lctValorLancamento As Double = 0
        Dim mIncluir As Short
        Dim wCmdtSql As String = ""

        ' Only mode 0 checks for an existing row. Any other value, not just 1, goes straight to
        ' INSERT, which depends on the table accepting a second row with the same key.
        If pModo = 0 Then
            wCmdtSql = "SELECT * FROM " & mvarBDEsquema & "LANCAMENTO_CONTABIL"
            wCmdtSql = wCmdtSql & " WHERE "
            wCmdtSql = wCmdtSql & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
            wCmdtSql = wCmdtSql & " AND lctDataCompet = " & mlctDataCompet
            wCmdtSql = wCmdtSql & " AND lctCodPlanoContas ='" & fSqlTexto(mlctCodPlanoContas) & "'"
            wCmdtSql = wCmdtSql & " AND lctCodContaEstrutMestra ='" & fSqlTexto(mlctCodContaEstrutMestra) & "'"
            wCmdtSql = wCmdtSql & " AND lctCodContaEstrutDetalhe ='" & fSqlTexto(mlctCodContaEstrutDetalhe) & "'"
            wCmdtSql = wCmdtSql & " AND lctCentroCustoDebito ='" & fSqlTexto(mlctCentroCustoDebito) & "'"
            wCmdtSql = wCmdtSql & " AND lctCentroCustoCredito ='" & fSqlTexto(mlctCentroCustoCredito) & "'"

            ' The SELECT uses exactly the seven key columns that the UPDATE below filters on, so a
            ' found row is precisely the one that will be updated.
            mrtDados = mvarCn.Execute(wCmdtSql, , 0)
            If mrtDados.EOF = True Then
                mIncluir = 1
            Else
                ' Accumulation step. If the stored amount is 150.00 and ValorLancamento was set to
                ' 25.50, the field becomes 175.50 and the UPDATE writes 175.50, so repeated mode-0
                ' saves of the same key keep adding up. Only the first matching row is read.
                mAtu_lctValorLancamento = CR_fFormataValor(mrtDados.Fields("lctValorLancamento").Value)
                mlctValorLancamento += mAtu_lctValorLancamento
                mIncluir = 0
            End If
            ' Closing the recordset before the INSERT or UPDATE releases it while the connection
            ' is reused for the write.
            mrtDados.Close()
            mrtDados = Nothing
        Else
            mIncluir = 1
        End If


        ' mIncluir also decides the INSERT or UPDATE choice for the COMPL table below, so both
        ' tables follow the outcome of the lookup on the main table.
        If mIncluir = 1 Then
            wCmdtSql = "INSERT INTO " & mvarBDEsquema & "LANCAMENTO_CONTABIL("
            wCmdtSql = wCmdtSql & "lctCodEmpresa,"
            wCmdtSql = wCmdtSql & "lctDataCompet,"
            wCmdtSql = wCmdtSql & "lctCodPlanoContas,"
            wCmdtSql = wCmdtSql & "lctCodContaEstrutMestra,"
            wCmdtSql = wCmdtSql & "lctCodContaEstrutDetalhe,"
            wCmdtSql = wCmdtSql & "lctNatureza,"
            wCmdtSql = wCmdtSql & "lctCodContabDebito,"
            wCmdtSql = wCmdtSql & "lctCentroCustoDebito,"
            wCmdtSql = wCmdtSql & "lctCodContabCredito,"
            wCmdtSql = wCmdtSql & "lctCentroCustoCredito,"
            wCmdtSql = wCmdtSql & "lctValorLancamento,"
            wCmdtSql = wCmdtSql & "lctDescrHistorico,"

            wCmdtSql = wCmdtSql & "lctDescrComplHist)"
            wCmdtSql = wCmdtSql & " VALUES ("
            wCmdtSql = wCmdtSql & "'" & fSqlTexto(mlctCodEmpresa) & "',"
            wCmdtSql = wCmdtSql & mlctDataCompet & ","
            wCmdtSql = wCmdtSql & "'" & fSqlTexto(mlctCodPlanoContas) & "',"
            ' The key values are escaped with fSqlTexto in the WHERE clauses but pass through
            ' CR_fCheckTexto here. Any change to one helper should be checked against the other so
            ' that inserted keys still match later lookups.
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContaEstrutMestra) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContaEstrutDetalhe) & "',"
            wCmdtSql = wCmdtSql & "'" & fSqlTexto(mlctNatureza) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContabDebito) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCentroCustoDebito) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContabCredito) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCentroCustoCredito) & "',"
            ' The amount goes through CR_DesformatVlr and is written without quotes, so that
            ' helper's output must be a number literal the database accepts.
            wCmdtSql = wCmdtSql & CR_DesformatVlr(mlctValorLancamento) & ","
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctDescrHistorico) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctDescrComplHist) & "')"

        Else
            ' The UPDATE leaves every key column unchanged and rewrites only nature, account
            ' codes, amount and history texts. To change a key value, the row has to be deleted
            ' and inserted again.
            wCmdtSql = "UPDATE " & mvarBDEsquema & "LANCAMENTO_CONTABIL SET "
            wCmdtSql = wCmdtSql & "lctNatureza ='" & fSqlTexto(mlctNatureza) & "',"
            wCmdtSql = wCmdtSql & "lctCodContabDebito ='" & CR_fCheckTexto(mlctCodContabDebito) & "',"
            wCmdtSql = wCmdtSql & "lctCodContabCredito ='" & CR_fCheckTexto(mlctCodContabCredito) & "',"
            wCmdtSql = wCmdtSql & "lctValorLancamento = " & CR_DesformatVlr(mlctValorLancamento) & ","
            wCmdtSql = wCmdtSql & "lctDescrHistorico ='" & CR_fCheckTexto(mlctDescrHistorico) & "',"
            wCmdtSql = wCmdtSql & "lctDescrComplHist ='" & CR_fCheckTexto(mlctDescrComplHist) & "'"

            wCmdtSql = wCmdtSql & " WHERE "
            wCmdtSql = wCmdtSql & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
            wCmdtSql = wCmdtSql & " AND lctDataCompet = " & mlctDataCompet
            wCmdtSql = wCmdtSql & " AND lctCodPlanoContas ='" & fSqlTexto(mlctCodPlanoContas) & "'"
            wCmdtSql = wCmdtSql & " AND lctCodContaEstrutMestra ='" & fSqlTexto(mlctCodContaEstrutMestra) & "'"
            wCmdtSql = wCmdtSql & " AND lctCodContaEstrutDetalhe ='" & fSqlTexto(mlctCodContaEstrutDetalhe) & "'"
            wCmdtSql = wCmdtSql & " AND lctCentroCustoDebito ='" & fSqlTexto(mlctCentroCustoDebito) & "'"
            wCmdtSql = wCmdtSql & " AND lctCentroCustoCredito ='" & fSqlTexto(mlctCentroCustoCredito) & "'"

        End If
        ' The main table is written before the COMPL table. If the second statement fails, the
        ' first stays applied, since no transaction is opened here.
        mvarCn.Execute(wCmdtSql)

        ' Exact, case-sensitive string match. Any other code, including an unset one, skips the
        ' COMPL table.
        Select Case mvarCdCustom
            Case "CST0068", "CST0075", "CST0041"
                ' Para os clientes 'CST0068', 'CST0075' e 'CST0041', existem campos a mais
                If mIncluir = 1 Then

                    wCmdtSql = "INSERT INTO " & mvarBDEsquema & "LANCAMENTO_CONTABIL_COMPL"
                    wCmdtSql = wCmdtSql & "("
                    wCmdtSql = wCmdtSql & "lctCodEmpresa,"
                    wCmdtSql = wCmdtSql & "lctDataCompet,"
                    wCmdtSql = wCmdtSql & "lctCodPlanoContas,"
                    wCmdtSql = wCmdtSql & "lctCodContaEstrutMestra,"
                    wCmdtSql = wCmdtSql & "lctCodContaEstrutDetalhe,"
                    wCmdtSql = wCmdtSql & "lctCentroCustoDebito,"
                    wCmdtSql = wCmdtSql & "lctCentroCustoCredito,"
                    wCmdtSql = wCmdtSql & "lctCodigoArea,"
                    wCmdtSql = wCmdtSql & "lctDenominacaoArea"

                    ' The column list and the VALUES list grow in step: both add
                    ' lctReferenciaLancamento only for "CST0075", keeping their counts equal.
                    If mvarCdCustom = "CST0075" Then
                        wCmdtSql = wCmdtSql & ",lctReferenciaLancamento"
                    End If

                    wCmdtSql = wCmdtSql & ")"
                    wCmdtSql = wCmdtSql & " VALUES "
                    wCmdtSql = wCmdtSql & "("
                    wCmdtSql = wCmdtSql & "'" & fSqlTexto(mlctCodEmpresa) & "',"
                    wCmdtSql = wCmdtSql & mlctDataCompet & ","
                    wCmdtSql = wCmdtSql & "'" & fSqlTexto(mlctCodPlanoContas) & "',"
                    wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContaEstrutMestra) & "',"
                    wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContaEstrutDetalhe) & "',"
                    wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCentroCustoDebito) & "',"
                    wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCentroCustoCredito) & "',"
                    wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodigoArea) & "',"
                    wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctDenominacaoArea) & "'"

                    ' The reference value is formatted like the amount, as an unquoted number
                    ' through CR_DesformatVlr.
                    If mvarCdCustom = "CST0075" Then
                        wCmdtSql = wCmdtSql & "," & CR_DesformatVlr(mlctReferenciaLancamento)
                    End If

                    wCmdtSql = wCmdtSql & ")"
                Else

                    ' Updates the area columns with the same seven-column key as the main table,
                    ' so the COMPL row is expected to share that key.
                    wCmdtSql = "UPDATE " & mvarBDEsquema & "LANCAMENTO_CONTABIL_COMPL SET "
                    wCmdtSql = wCmdtSql & "lctCodigoArea ='" & CR_fCheckTexto(mlctCodigoArea) & "',"
                    wCmdtSql = wCmdtSql & "lctDenominacaoArea ='" & CR_fCheckTexto(mlctDenominacaoArea) & "'"

                    If mvarCdCustom = "CST0075" Then
                        wCmdtSql = wCmdtSql & ",lctReferenciaLancamento = " & CR_DesformatVlr(mlctReferenciaLancamento)
                    End If

                    wCmdtSql = wCmdtSql & " WHERE "
                    wCmdtSql = wCmdtSql & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
                    wCmdtSql = wCmdtSql & " AND lctDataCompet = " & mlctDataCompet
                    wCmdtSql = wCmdtSql & " AND lctCodPlanoContas ='" & fSqlTexto(mlctCodPlanoContas) & "'"
                    wCmdtSql = wCmdtSql & " AND lctCodContaEstrutMestra ='" & fSqlTexto(mlctCodContaEstrutMestra) & "'"
                    wCmdtSql = wCmdtSql & " AND lctCodContaEstrutDetalhe ='" & fSqlTexto(mlctCodContaEstrutDetalhe) & "'"
                    wCmdtSql = wCmdtSql & " AND lctCentroCustoDebito ='" & fSqlTexto(mlctCentroCustoDebito) & "'"
                    wCmdtSql = wCmdtSql & " AND lctCentroCustoCredito ='" & fSqlTexto(mlctCentroCustoCredito) & "'"

                End If
                mvarCn.Execute(wCmdtSql)
        End Select


        ' Reached only when every statement ran without error. The handler below sets 2 and jumps
        ' back to Sair.
        mvarRetorno = 0

Sair:
        Exit Sub
TrataErro:
        ' CR_TrataErros receives the error number, description and the method label. Execution
        ' then resumes at Sair, so the caller sees no exception and must check Retorno.
        Call CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        Resume Sair


    End Sub

    ''' <summary>
    ''' Same lookup, accumulate and insert-or-update flow as Salva, but against
    ''' LCTO_CONTABIL_PROJ_ATIV. The key adds ChvIdentificacao to the seven columns used by Salva,
    ''' and the write covers branch number, the project and activity fields, Code_E and Code_F. It
    ''' never touches the COMPL table, whatever CdCustom holds.
    ''' </summary>
    Public Sub SalvaProjAtiv(ByVal pModo As Short)
        'pModo(0-Cria/Altera  1-Inclui
        On Error GoTo TrataErro

        Dim mrtDados As ADODB.Recordset
        Dim mAtu_lctValorLancamento As Double = 0
        Dim mIncluir As Short
        Dim wCmdtSql As String = ""

        If pModo = 0 Then
            wCmdtSql = "SELECT * FROM " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV"
            wCmdtSql = wCmdtSql & " WHERE "
            wCmdtSql = wCmdtSql & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
            wCmdtSql = wCmdtSql & " AND lctDataCompet = " & mlctDataCompet
            wCmdtSql = wCmdtSql & " AND lctCodPlanoContas ='" & fSqlTexto(mlctCodPlanoContas) & "'"
            wCmdtSql = wCmdtSql & " AND lctCodContaEstrutMestra ='" & fSqlTexto(mlctCodContaEstrutMestra) & "'"
            wCmdtSql = wCmdtSql & " AND lctCodContaEstrutDetalhe ='" & fSqlTexto(mlctCodContaEstrutDetalhe) & "'"
            wCmdtSql = wCmdtSql & " AND lctCentroCustoDebito ='" & fSqlTexto(mlctCentroCustoDebito) & "'"
            wCmdtSql = wCmdtSql & " AND lctCentroCustoCredito ='" & fSqlTexto(mlctCentroCustoCredito) & "'"
            ' Because ChvIdentificacao is in the key here, two entries that differ only in that
            ' value are kept as separate rows rather than summed.
            wCmdtSql = wCmdtSql & " AND lctChvIdentificacao ='" & fSqlTexto(mlctChvIdentificacao) & "'"


            mrtDados = mvarCn.Execute(wCmdtSql, , 0)
            If mrtDados.EOF = True Then
                mIncluir = 1
            Else
                ' The same accumulation as in Salva: the stored amount is added to the field, and
                ' that sum is what the UPDATE writes.
                mAtu_lctValorLancamento = CR_fFormataValor(mrtDados.Fields("lctValorLancamento").Value)
                mlctValorLancamento += mAtu_lctValorLancamento
                mIncluir = 0
            End If
            mrtDados.Close()
            mrtDados = Nothing
        Else
            mIncluir = 1
        End If


        If mIncluir = 1 Then
            wCmdtSql = "INSERT INTO " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV("
            wCmdtSql = wCmdtSql & "lctCodEmpresa,"
            wCmdtSql = wCmdtSql & "lctDataCompet,"
            wCmdtSql = wCmdtSql & "lctCodPlanoContas,"
            wCmdtSql = wCmdtSql & "lctCodContaEstrutMestra,"
            wCmdtSql = wCmdtSql & "lctCodContaEstrutDetalhe,"
            wCmdtSql = wCmdtSql & "lctNatureza,"
            wCmdtSql = wCmdtSql & "lctCodContabDebito,"
            wCmdtSql = wCmdtSql & "lctCentroCustoDebito,"
            wCmdtSql = wCmdtSql & "lctCodContabCredito,"
            wCmdtSql = wCmdtSql & "lctCentroCustoCredito,"
            wCmdtSql = wCmdtSql & "lctValorLancamento,"
            wCmdtSql = wCmdtSql & "lctDescrHistorico,"
            wCmdtSql = wCmdtSql & "lctDescrComplHist,"
            ' Twenty-three columns are listed here, and the VALUES list below supplies them in the
            ' same order. Adding a column means adding it in both places at the same position.
            wCmdtSql = wCmdtSql & "lctChvIdentificacao,"
            wCmdtSql = wCmdtSql & "lctNroFilial,"
            wCmdtSql = wCmdtSql & "lctCodMaoObra,"
            wCmdtSql = wCmdtSql & "lctClasseFinanceira,"
            wCmdtSql = wCmdtSql & "lctTime,"
            wCmdtSql = wCmdtSql & "lctProjeto,"
            wCmdtSql = wCmdtSql & "lctPatrimonioAfetacao,"
            wCmdtSql = wCmdtSql & "lctAtividadeProjeto,"
            wCmdtSql = wCmdtSql & "lctCode_E,"
            wCmdtSql = wCmdtSql & "lctCode_F)"
            wCmdtSql = wCmdtSql & " VALUES ("
            wCmdtSql = wCmdtSql & "'" & fSqlTexto(mlctCodEmpresa) & "',"
            wCmdtSql = wCmdtSql & mlctDataCompet & ","
            wCmdtSql = wCmdtSql & "'" & fSqlTexto(mlctCodPlanoContas) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContaEstrutMestra) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContaEstrutDetalhe) & "',"
            wCmdtSql = wCmdtSql & "'" & fSqlTexto(mlctNatureza) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContabDebito) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCentroCustoDebito) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCodContabCredito) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCentroCustoCredito) & "',"
            wCmdtSql = wCmdtSql & CR_DesformatVlr(mlctValorLancamento) & ","
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctDescrHistorico) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctDescrComplHist) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctChvIdentificacao) & "',"
            ' NroFilial is a Short and is concatenated unquoted, so it reaches the SQL as a plain
            ' integer.
            wCmdtSql = wCmdtSql & mlctNroFilial & ","
            wCmdtSql = wCmdtSql & "'" & fSqlTexto(mlctCodMaoObra) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctClasseFinanceira) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctTime) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctProjeto) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctPatrimonioAfetacao) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctAtividadeProjeto) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCode_E) & "',"
            wCmdtSql = wCmdtSql & "'" & CR_fCheckTexto(mlctCode_F) & "')"

        Else
            wCmdtSql = "UPDATE " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV SET "
            wCmdtSql = wCmdtSql & "lctNatureza ='" & fSqlTexto(mlctNatureza) & "',"
            wCmdtSql = wCmdtSql & "lctCodContabDebito ='" & CR_fCheckTexto(mlctCodContabDebito) & "',"
            wCmdtSql = wCmdtSql & "lctCodContabCredito ='" & CR_fCheckTexto(mlctCodContabCredito) & "',"
            wCmdtSql = wCmdtSql & "lctValorLancamento = " & CR_DesformatVlr(mlctValorLancamento) & ","
            wCmdtSql = wCmdtSql & "lctDescrHistorico ='" & CR_fCheckTexto(mlctDescrHistorico) & "',"
            wCmdtSql = wCmdtSql & "lctDescrComplHist ='" & CR_fCheckTexto(mlctDescrComplHist) & "',"
            ' The UPDATE here also rewrites the branch and all the project fields, but still
            ' leaves the eight key columns unchanged.
            wCmdtSql = wCmdtSql & "lctNroFilial =" & mlctNroFilial & ","
            wCmdtSql = wCmdtSql & "lctCodMaoObra ='" & fSqlTexto(mlctCodMaoObra) & "',"
            wCmdtSql = wCmdtSql & "lctClasseFinanceira ='" & CR_fCheckTexto(mlctClasseFinanceira) & "',"
            wCmdtSql = wCmdtSql & "lctTime ='" & CR_fCheckTexto(mlctTime) & "',"
            wCmdtSql = wCmdtSql & "lctProjeto ='" & CR_fCheckTexto(mlctProjeto) & "',"
            wCmdtSql = wCmdtSql & "lctPatrimonioAfetacao ='" & CR_fCheckTexto(mlctPatrimonioAfetacao) & "',"
            wCmdtSql = wCmdtSql & "lctAtividadeProjeto ='" & CR_fCheckTexto(mlctAtividadeProjeto) & "',"
            wCmdtSql = wCmdtSql & "lctCode_E ='" & CR_fCheckTexto(mlctCode_E) & "',"
            wCmdtSql = wCmdtSql & "lctCode_F ='" & CR_fCheckTexto(mlctCode_F) & "'"

            wCmdtSql = wCmdtSql & " WHERE "
            wCmdtSql = wCmdtSql & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
            wCmdtSql = wCmdtSql & " AND lctDataCompet = " & mlctDataCompet
            wCmdtSql = wCmdtSql & " AND lctCodPlanoContas ='" & fSqlTexto(mlctCodPlanoContas) & "'"
            wCmdtSql = wCmdtSql & " AND lctCodContaEstrutMestra ='" & fSqlTexto(mlctCodContaEstrutMestra) & "'"
            wCmdtSql = wCmdtSql & " AND lctCodContaEstrutDetalhe ='" & fSqlTexto(mlctCodContaEstrutDetalhe) & "'"
            wCmdtSql = wCmdtSql & " AND lctCentroCustoDebito ='" & fSqlTexto(mlctCentroCustoDebito) & "'"
            wCmdtSql = wCmdtSql & " AND lctCentroCustoCredito ='" & fSqlTexto(mlctCentroCustoCredito) & "'"
            wCmdtSql = wCmdtSql & " AND lctChvIdentificacao ='" & fSqlTexto(mlctChvIdentificacao) & "'"

        End If
        ' One statement per call. The result is either an INSERT or an UPDATE, chosen by the
        ' lookup above or forced by a non-zero mode.
        mvarCn.Execute(wCmdtSql)

        mvarRetorno = 0

Sair:
        Exit Sub
TrataErro:
        Call CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        Resume Sair


    End Sub

    ''' <summary>
    ''' Deletes every LANCAMENTO_CONTABIL row whose company code matches, whatever its period,
    ''' accounts or cost centres. For the listed custom codes it then deletes the company's
    ''' LANCAMENTO_CONTABIL_COMPL rows as well. No other property filters the delete.
    ''' </summary>
    Public Sub Exclui()
        On Error GoTo TrataErro

        Dim mCmdTxt As String

        mCmdTxt = "DELETE FROM " & mvarBDEsquema & "LANCAMENTO_CONTABIL"
        mCmdTxt = mCmdTxt & " WHERE "
        mCmdTxt = mCmdTxt & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
        ' The main table is deleted first. If the COMPL delete then fails, the main rows are
        ' already gone.
        mvarCn.Execute(mCmdTxt)

        Select Case mvarCdCustom
            Case "CST0068", "CST0075", "CST0041"
                ' Para esses clientes, existem campos a mais
                mCmdTxt = "DELETE FROM " & mvarBDEsquema & "LANCAMENTO_CONTABIL_COMPL"
                mCmdTxt = mCmdTxt & " WHERE "
                mCmdTxt = mCmdTxt & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"

                ' The COMPL delete uses the same company-only filter as the main delete.
                mvarCn.Execute(mCmdTxt)
        End Select

        ' Retorno is 0 only when both deletes completed. On error the handler records 2.
        mvarRetorno = 0

Sair:
        Exit Sub
TrataErro:
        Call CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2

    End Sub
    ''' <summary>
    ''' Deletes every LCTO_CONTABIL_PROJ_ATIV row for the company code. CdCustom and the other key
    ''' properties play no part in the filter.
    ''' </summary>
    Public Sub ExcluiProjAtiv()
        On Error GoTo TrataErro

        Dim mCmdTxt As String

        mCmdTxt = "DELETE FROM " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV"
        mCmdTxt = mCmdTxt & " WHERE "
        mCmdTxt = mCmdTxt & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
        mvarCn.Execute(mCmdTxt)

        mvarRetorno = 0

Sair:
        Exit Sub
TrataErro:
        Call CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2

    End Sub
    ''' <summary>
    ''' Resets the text fields and CdCustom to empty strings. The numeric fields (period, amount,
    ''' branch, reference) keep their default of zero. It runs once, from the constructor.
    ''' </summary>
    Private Sub Class_Initialize_VB6()

        mlctCodEmpresa = ""
        mlctCodPlanoContas = ""
        mlctCodContaEstrutMestra = ""
        mlctCodContaEstrutDetalhe = ""
        mlctNatureza = ""
        mlctCodContabDebito = ""
        mlctCentroCustoDebito = ""
        mlctCodContabCredito = ""
        mlctCentroCustoCredito = ""

        mlctDescrHistorico = ""
        mlctDescrComplHist = ""
        mlctChvIdentificacao = ""
        mlctCodMaoObra = ""
        mlctClasseFinanceira = ""
        mlctTime = ""
        mlctProjeto = ""
        mlctPatrimonioAfetacao = ""
        mlctAtividadeProjeto = ""

        mlctCodigoArea = ""
        mlctDenominacaoArea = ""

        mvarCdCustom = ""
        mvarCentroCustoApoio = ""

        mlctCode_E = ""
        mlctCode_F = ""

    End Sub

    ''' <summary>
    ''' Closes the held recordset if one was assigned, ignoring any error from Close, then drops the
    ''' reference. The connection in mvarCn is not touched.
    ''' </summary>
    Private Sub Class_Terminate_VB6()
        On Error Resume Next
        If mvarDset IsNot Nothing Then mvarDset.Close()
        mvarDset = Nothing
    End Sub

    ''' <summary>
    ''' The constructor only runs the initialization routine. The connection and key properties must
    ''' still be set before any save or delete.
    ''' </summary>
    Public Sub New()
        Class_Initialize_VB6()
    End Sub

    ''' <summary>
    ''' Runs the cleanup and then tells the garbage collector that no finalization is needed for
    ''' this object.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Runs the same cleanup whatever the value of disposing, so it closes only the held recordset
    ''' and never the caller's connection.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6()
    End Sub

End Class
