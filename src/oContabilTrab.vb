' Writes rows to CONTABIL_TRAB and CONTABIL_TRAB_PROJ_ATIV from values the caller loads into
' properties, and deletes all rows of one company from either table. The caller sets BD, TipoBanco
' and TipoRateio, fills the key and value properties, then calls Salva or SalvaProjAtiv once per
' row and reads Retorno, which is 0 on success and 2 after an error. When TipoBanco is 1 or 2,
' INSERT statements are queued in the shared Sql field and sent in one Execute each time CodPessoa
' changes. A final call with pModo 9 is therefore needed to send the last group. For any other
' TipoBanco each row runs at once, and with TipoRateio 1 a failing INSERT falls back to adding the
' stored amounts and updating the existing row.
Imports CR77Lib

Friend Class oContabilTrab
    Implements IDisposable

    Private mvarChaveExiste As Boolean
    Private mvarBuscaChave As Boolean
    ''' <summary>
    ''' Connection used by every Execute in this class; it is set through BD.
    ''' </summary>
    Private mvarCn As ADODB.Connection
    ''' <summary>
    ''' Closed and released by Class_Terminate_VB6 if it holds a recordset.
    ''' </summary>
    Private mvarDset As ADODB.Recordset
    ''' <summary>
    ''' Result of the last save or delete: 0 on success, 2 after the error was passed to oErr.
    ''' </summary>
    Private mvarRetorno As Short
    Private mvarTotalSet As Boolean
    Private mvarOrdemSet As Short
    ''' <summary>
    ''' Stays -1 until TipoBanco is set, which keeps saving in one-statement-per-row mode. 1 queues
    ''' inserts inside a "Begin ... End;" text and 2 queues them as a plain ;-separated list.
    ''' </summary>
    Private mvarTipoBanco As Short = -1
    ''' <summary>
    ''' Prepended as is to table names, so a non-empty value must carry its own trailing separator.
    ''' </summary>
    Private mvarBDEsquema As String = ""

    'Variáveis locais para conter valores de propriedades 
    Private mcttCodEmpresa As String = ""
    Private mcttNroFilial As Short
    Private mcttCodCentroCusto As String = ""
    Private mcttCodLotacao As String = ""
    Private mcttCodPessoa As Integer
    Private mcttCodGrupo As Short
    Private mcttCodSubGrupo As Short
    Private mcttCodContaEstrutMestra As String = ""
    Private mcttValor As Double
    Private mcttTipoSalar As String = ""
    Private mcttCodReceb As String = ""
    Private mcttTipoPessoa As String = ""
    Private mcttCodMaoObra As String = ""
    Private mcttRefer As Double
    ''' <summary>
    ''' Chooses which save method sends a queued batch on pModo 9: 2 for SalvaProjAtiv, any other
    ''' value for Salva. When it is 1, a failed INSERT becomes an add-and-update of the existing
    ''' row.
    ''' </summary>
    Private mvarTipoRateio As Short
    Private mcttCodProjeto As String = ""
    Private mcttCodAtividade As String = ""
    Private mcttCodTime As String = ""
    ''' <summary>
    ''' CodPessoa of the group currently queued in Sql. 0 means no group is open, so the next save
    ''' starts a new batch text.
    ''' </summary>
    Private mCodControlePessoa As Integer
    ''' <summary>
    ''' Kept between calls: in batch mode it accumulates pending statements across save calls, so
    ''' anything that resets it drops rows not yet sent.
    ''' </summary>
    Private Sql As String = ""

    Public WriteOnly Property TipoRateio() As Short
        Set(ByVal Value As Short)
            mvarTipoRateio = Value
        End Set
    End Property

    Public Property CodEmpresa() As String
        Get
            CodEmpresa = mcttCodEmpresa
        End Get
        Set(ByVal Value As String)
            mcttCodEmpresa = Value
        End Set
    End Property

    Public Property NroFilial() As Short
        Get
            NroFilial = mcttNroFilial
        End Get
        Set(ByVal Value As Short)
            mcttNroFilial = Value
        End Set
    End Property

    Public Property CodCentroCusto() As String
        Get
            CodCentroCusto = mcttCodCentroCusto
        End Get
        Set(ByVal Value As String)
            mcttCodCentroCusto = Value
        End Set
    End Property

    Public Property CodTime() As String
        Get
            CodTime = mcttCodTime
        End Get
        Set(ByVal Value As String)
            mcttCodTime = Value
        End Set
    End Property

    Public Property CodProjeto() As String
        Get
            CodProjeto = mcttCodProjeto
        End Get
        Set(ByVal Value As String)
            mcttCodProjeto = Value
        End Set
    End Property

    Public Property CodAtividade() As String
        Get
            CodAtividade = mcttCodAtividade
        End Get
        Set(ByVal Value As String)
            mcttCodAtividade = Value
        End Set
    End Property

    Public Property CodLotacao() As String
        Get
            CodLotacao = mcttCodLotacao
        End Get
        Set(ByVal Value As String)
            mcttCodLotacao = Value
        End Set
    End Property

    Public Property CodPessoa() As Integer
        Get
            CodPessoa = mcttCodPessoa
        End Get
        Set(ByVal Value As Integer)
            mcttCodPessoa = Value
        End Set
    End Property

    Public Property CodGrupo() As Short
        Get
            CodGrupo = mcttCodGrupo
        End Get
        Set(ByVal Value As Short)
            mcttCodGrupo = Value
        End Set
    End Property

    Public Property CodSubGrupo() As Short
        Get
            CodSubGrupo = mcttCodSubGrupo
        End Get
        Set(ByVal Value As Short)
            mcttCodSubGrupo = Value
        End Set
    End Property

    Public Property CodContaEstrutMestra() As String
        Get
            CodContaEstrutMestra = mcttCodContaEstrutMestra
        End Get
        Set(ByVal Value As String)
            mcttCodContaEstrutMestra = Value
        End Set
    End Property

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. D'Agua
    ''' becomes D''Agua. No other character is escaped.
    ''' </summary>
    Private Function fSqlTexto(ByVal pTexto As String) As String
        fSqlTexto = Replace(pTexto, "'", "''")
    End Function

    ''' <summary>
    ''' Saves the current property values as one CONTABIL_TRAB row, or with pModo 9 only sends the
    ''' queued batch. Any other pModo value behaves the same and starts with an INSERT attempt.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short)

        On Error GoTo L2

        Dim intPasso As Short
        Dim rsTemp As ADODB.Recordset
        Dim dblValor1 As Double
        Dim dblValor2 As Double


        ' Flush call: sends whatever is queued for the last person and reopens an empty batch,
        ' without adding a row for the current properties.
        If pModo = 9 Then
            If mvarTipoRateio <> 2 Then
                If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                    ' Skips Execute when nothing was queued: a type 1 batch with no inserts is
                    ' just "Begin ", which trims and upper-cases to BEGIN, so an empty block is
                    ' never sent.
                    If Trim(Sql) <> "" And UCase(Trim(Sql)) <> "BEGIN" Then
                        If mvarTipoBanco = 1 Then
                            ' Closes the block opened with "Begin ", so all queued inserts go out
                            ' as one statement text.
                            Sql = Sql & "End;"
                        End If
                        Call mvarCn.Execute(Sql)
                    End If

                    mvarRetorno = 0
                    If mvarTipoBanco = 1 Then
                        Sql = "Begin "
                    Else
                        Sql = ""
                    End If
                    ' Clears the open group so the next save starts a fresh batch for its own
                    ' CodPessoa.
                    mCodControlePessoa = 0
                    Exit Sub
                Else
                    mvarRetorno = 0
                    Exit Sub
                End If
            Else
                mvarRetorno = 0
                Exit Sub
            End If
        End If

        ' intPasso 1 marks the INSERT attempt; the error handler sets 2 so the statement is
        ' rebuilt as an UPDATE.
        intPasso = 1
        ' analisando se o codigo da pessoa jah existe
        If intPasso = 1 Then
            If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                ' First row of a batch: remember its person and open the statement text.
                If mCodControlePessoa = 0 Then
                    mCodControlePessoa = mcttCodPessoa
                    If mvarTipoBanco = 1 Then
                        Sql = "Begin "
                    Else
                        Sql = ""
                    End If
                ElseIf mCodControlePessoa <> mcttCodPessoa Then
                    If mvarTipoBanco = 1 Then
                        Sql = Sql & "End;"
                    End If
                    Call mvarCn.Execute(Sql)
                    If mvarTipoBanco = 1 Then
                        Sql = "Begin "
                    Else
                        Sql = ""
                    End If
                    mCodControlePessoa = mcttCodPessoa
                End If
            End If
        End If
' Re-entered through Resume L0 with intPasso 2 after the stored amounts were added to mcttValor
' and mcttRefer.
L0:
        If intPasso = 1 Then
            ' Batch mode appends to the queued text; otherwise the statement replaces whatever Sql
            ' held.
            If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                Sql = Sql & "INSERT INTO " & mvarBDEsquema & "CONTABIL_TRAB "
            Else
                Sql = "INSERT INTO " & mvarBDEsquema & "CONTABIL_TRAB "
            End If
            ' Values are positional with no column list, so their order must match the column
            ' order of CONTABIL_TRAB.
            Sql = Sql & " VALUES ("
            Sql = Sql & "'" & fSqlTexto(mcttCodEmpresa) & "',"
            Sql = Sql & mcttNroFilial & ","
            Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodCentroCusto) & "',"
            Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodLotacao) & "',"
            Sql = Sql & mcttCodPessoa & ","
            Sql = Sql & mcttCodGrupo & ","
            Sql = Sql & mcttCodSubGrupo & ","
            Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodContaEstrutMestra) & "',"
            Sql = Sql & oLib.CR_DesformatVlr(mcttValor) & ","
            Sql = Sql & "'" & fSqlTexto(mcttTipoSalar) & "',"
            Sql = Sql & "'" & fSqlTexto(mcttCodReceb) & "',"
            Sql = Sql & "'" & fSqlTexto(mcttTipoPessoa) & "',"
            Sql = Sql & "'" & fSqlTexto(mcttCodMaoObra) & "',"
            ' Each queued INSERT ends with ; so several can sit in one batch text.
            If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                Sql = Sql & oLib.CR_DesformatVlr(mcttRefer) & ");"
            Else
                Sql = Sql & oLib.CR_DesformatVlr(mcttRefer) & ")"
            End If
        Else
            ' Built only for intPasso 2. The amounts already hold stored plus new values, and the
            ' WHERE uses the same eight key fields as the fallback SELECT.
            Sql = "UPDATE " & mvarBDEsquema & "CONTABIL_TRAB SET "
            Sql = Sql & "cttValor = " & oLib.CR_DesformatVlr(mcttValor) & ","
            Sql = Sql & "cttTipoSalar ='" & fSqlTexto(mcttTipoSalar) & "',"
            Sql = Sql & "cttCodReceb ='" & fSqlTexto(mcttCodReceb) & "',"
            Sql = Sql & "cttTipoPessoa ='" & fSqlTexto(mcttTipoPessoa) & "',"
            Sql = Sql & "cttCodMaoObra ='" & fSqlTexto(mcttCodMaoObra) & "',"
            Sql = Sql & "cttRefer = " & oLib.CR_DesformatVlr(mcttRefer)
            Sql = Sql & " WHERE "
            Sql = Sql & " cttCodEmpresa ='" & fSqlTexto(mcttCodEmpresa) & "'"
            Sql = Sql & " AND cttNroFilial = " & mcttNroFilial
            Sql = Sql & " AND cttCodCentroCusto ='" & fSqlTexto(mcttCodCentroCusto) & "'"
            Sql = Sql & " AND cttCodLotacao ='" & fSqlTexto(mcttCodLotacao) & "'"
            Sql = Sql & " AND cttCodPessoa = " & mcttCodPessoa
            Sql = Sql & " AND cttCodGrupo = " & mcttCodGrupo
            Sql = Sql & " AND cttCodSubGrupo = " & mcttCodSubGrupo
            Sql = Sql & " AND cttCodContaEstrutMestra ='" & fSqlTexto(mcttCodContaEstrutMestra) & "'"
        End If
        ' In batch mode the row is only queued here, and Retorno reports 0 before the database has
        ' seen it. Errors surface later, on the Execute that sends the batch.
        If intPasso = 1 Then
            If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                mvarRetorno = 0
                Exit Sub
            End If
        End If

        ' Reached for non-batch INSERTs and for every UPDATE built by the fallback.
        Call mvarCn.Execute(Sql)
        ' After a direct execute there is nothing pending, so the batch state is cleared.
        mCodControlePessoa = 0
        Sql = ""
        mvarRetorno = 0
L1:
        Exit Sub

L2:
        ' Fallback when the first attempt failed and TipoRateio is 1: read the row with the same
        ' key and fold its amounts into the current ones. Example: stored cttValor 100 and
        ' cttRefer 30 with new Valor 50 and Refer 10 give an UPDATE setting 150 and 40.
        If mvarTipoRateio = 1 And intPasso = 1 Then
            Sql = "SELECT cttValor, cttRefer FROM CONTABIL_TRAB"
            Sql = Sql & " WHERE "
            Sql = Sql & " cttCodEmpresa ='" & fSqlTexto(mcttCodEmpresa) & "'"
            Sql = Sql & " AND cttNroFilial = " & mcttNroFilial
            Sql = Sql & " AND cttCodCentroCusto ='" & fSqlTexto(mcttCodCentroCusto) & "'"
            Sql = Sql & " AND cttCodLotacao ='" & fSqlTexto(mcttCodLotacao) & "'"
            Sql = Sql & " AND cttCodPessoa = " & mcttCodPessoa
            Sql = Sql & " AND cttCodGrupo = " & mcttCodGrupo
            Sql = Sql & " AND cttCodSubGrupo = " & mcttCodSubGrupo
            Sql = Sql & " AND cttCodContaEstrutMestra ='" & fSqlTexto(mcttCodContaEstrutMestra) & "'"
            rsTemp = mvarCn.Execute(Sql, , 0)

            dblValor1 = 0
            dblValor2 = 0
            ' Runs only when a matching row exists; otherwise the original error is reported
            ' below.
            If rsTemp.EOF = False Then
                ' NULL stored amounts count as 0 in the sum.
                If IsDBNull(rsTemp.Fields("cttValor").Value) Then
                    dblValor1 = 0
                Else
                    dblValor1 = oLib.CR_fFormataValor(rsTemp.Fields("cttValor").Value)
                End If
                If IsDBNull(rsTemp.Fields("cttRefer").Value) Then
                    dblValor2 = 0
                Else
                    dblValor2 = oLib.CR_fFormataValor(rsTemp.Fields("cttRefer").Value)
                End If
                rsTemp.Close()

                ' The sums stay in the fields, so Valor and Refer read back the combined amounts
                ' after the call.
                mcttValor = mcttValor + dblValor1
                mcttRefer = mcttRefer + dblValor2
                intPasso = 2
                ' Resume L0 clears the error and jumps back with intPasso 2 to build and run the
                ' UPDATE. If that UPDATE fails, control returns here with intPasso 2, so the error
                ' is reported instead of retried.
                Resume L0
            End If
            rsTemp.Close()
        End If
        ' Every other failure, including one while sending a batch, goes to oErr. Retorno becomes
        ' 2, and the queued text and open group are discarded.
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        mCodControlePessoa = 0
        Sql = ""
        ' Resume L1 clears the error state and leaves through Exit Sub.
        Resume L1
    End Sub

    ''' <summary>
    ''' Same flow as Salva, but for CONTABIL_TRAB_PROJ_ATIV, whose key adds CodProjeto and
    ''' CodAtividade and whose row also carries CodTime. Its pModo 9 flush runs only when TipoRateio
    ''' is 2, the reverse of Salva. So with TipoRateio 2 a pending batch is sent by
    ''' SalvaProjAtiv(9), and otherwise by Salva(9).
    ''' </summary>
    Public Sub SalvaProjAtiv(ByVal pModo As Short)

        On Error GoTo L2

        Dim intPasso As Short
        Dim rsTemp As ADODB.Recordset
        Dim dblValor1 As Double
        Dim dblValor2 As Double


        If pModo = 9 Then
            ' With any other TipoRateio the call returns 0 and leaves queued text in Sql
            ' untouched.
            If mvarTipoRateio = 2 Then
                If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                    If Trim(Sql) <> "" And UCase(Trim(Sql)) <> "BEGIN" Then
                        If mvarTipoBanco = 1 Then
                            Sql = Sql & "End;"
                        End If
                        Call mvarCn.Execute(Sql)
                    End If

                    mvarRetorno = 0
                    If mvarTipoBanco = 1 Then
                        Sql = "Begin "
                    Else
                        Sql = ""
                    End If
                    mCodControlePessoa = 0
                    Exit Sub
                Else
                    mvarRetorno = 0
                    Exit Sub
                End If
            Else
                mvarRetorno = 0
                Exit Sub
            End If
        End If

        intPasso = 1
        ' analisando se o codigo da pessoa jah existe
        If intPasso = 1 Then
            If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                If mCodControlePessoa = 0 Then
                    mCodControlePessoa = mcttCodPessoa
                    If mvarTipoBanco = 1 Then
                        Sql = "Begin "
                    Else
                        Sql = ""
                    End If
                ElseIf mCodControlePessoa <> mcttCodPessoa Then
                    If mvarTipoBanco = 1 Then
                        Sql = Sql & "End;"
                    End If
                    Call mvarCn.Execute(Sql)
                    If mvarTipoBanco = 1 Then
                        Sql = "Begin "
                    Else
                        Sql = ""
                    End If
                    mCodControlePessoa = mcttCodPessoa
                End If
            End If
        End If
L0:
        If intPasso = 1 Then
            If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                Sql = Sql & "INSERT INTO " & mvarBDEsquema & "CONTABIL_TRAB_PROJ_ATIV "
            Else
                Sql = "INSERT INTO " & mvarBDEsquema & "CONTABIL_TRAB_PROJ_ATIV "
            End If
            Sql = Sql & " VALUES ("
            Sql = Sql & "'" & fSqlTexto(mcttCodEmpresa) & "',"
            Sql = Sql & mcttNroFilial & ","
            Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodCentroCusto) & "',"
            Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodLotacao) & "',"
            ' CodProjeto and CodAtividade sit between CodLotacao and CodPessoa in the positional
            ' list, and CodTime comes last.
            Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodProjeto) & "',"
            Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodAtividade) & "',"
            Sql = Sql & mcttCodPessoa & ","
            Sql = Sql & mcttCodGrupo & ","
            Sql = Sql & mcttCodSubGrupo & ","
            Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodContaEstrutMestra) & "',"
            Sql = Sql & oLib.CR_DesformatVlr(mcttValor) & ","
            Sql = Sql & "'" & fSqlTexto(mcttTipoSalar) & "',"
            Sql = Sql & "'" & fSqlTexto(mcttCodReceb) & "',"
            Sql = Sql & "'" & fSqlTexto(mcttTipoPessoa) & "',"
            Sql = Sql & "'" & fSqlTexto(mcttCodMaoObra) & "',"
            Sql = Sql & oLib.CR_DesformatVlr(mcttRefer) & ","
            ' Each queued INSERT ends with ; so several can share one batch text.
            If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodTime) & "');"
            Else
                Sql = Sql & "'" & oLib.CR_fCheckTexto(mcttCodTime) & "')"
            End If
        Else
            ' The UPDATE also rewrites cttCodTime, which is not part of its WHERE key.
            Sql = "UPDATE " & mvarBDEsquema & "CONTABIL_TRAB_PROJ_ATIV SET "
            Sql = Sql & "cttValor = " & oLib.CR_DesformatVlr(mcttValor) & ","
            Sql = Sql & "cttTipoSalar ='" & fSqlTexto(mcttTipoSalar) & "',"
            Sql = Sql & "cttCodReceb ='" & fSqlTexto(mcttCodReceb) & "',"
            Sql = Sql & "cttTipoPessoa ='" & fSqlTexto(mcttTipoPessoa) & "',"
            Sql = Sql & "cttCodMaoObra ='" & fSqlTexto(mcttCodMaoObra) & "',"
            Sql = Sql & "cttRefer = " & oLib.CR_DesformatVlr(mcttRefer) & ","
            Sql = Sql & "cttCodTime ='" & oLib.CR_fCheckTexto(mcttCodTime) & "'"
            Sql = Sql & " WHERE "
            Sql = Sql & " cttCodEmpresa ='" & fSqlTexto(mcttCodEmpresa) & "'"
            Sql = Sql & " AND cttNroFilial = " & mcttNroFilial
            Sql = Sql & " AND cttCodCentroCusto ='" & fSqlTexto(mcttCodCentroCusto) & "'"
            Sql = Sql & " AND cttCodLotacao ='" & fSqlTexto(mcttCodLotacao) & "'"
            Sql = Sql & " AND cttCodProjeto ='" & fSqlTexto(mcttCodProjeto) & "'"
            Sql = Sql & " AND cttCodAtividade ='" & fSqlTexto(mcttCodAtividade) & "'"
            Sql = Sql & " AND cttCodPessoa = " & mcttCodPessoa
            Sql = Sql & " AND cttCodGrupo = " & mcttCodGrupo
            Sql = Sql & " AND cttCodSubGrupo = " & mcttCodSubGrupo
            Sql = Sql & " AND cttCodContaEstrutMestra ='" & fSqlTexto(mcttCodContaEstrutMestra) & "'"
        End If
        If intPasso = 1 Then
            If mvarTipoBanco = 1 Or mvarTipoBanco = 2 Then
                mvarRetorno = 0
                Exit Sub
            End If
        End If

        Call mvarCn.Execute(Sql)
        mCodControlePessoa = 0
        Sql = ""
        mvarRetorno = 0
L1:
        Exit Sub

L2:
        ' Same add-and-update fallback as Salva, with the two extra key fields in the lookup.
        If mvarTipoRateio = 1 And intPasso = 1 Then
            Sql = "SELECT cttValor, cttRefer FROM CONTABIL_TRAB_PROJ_ATIV"
            Sql = Sql & " WHERE "
            Sql = Sql & " cttCodEmpresa ='" & fSqlTexto(mcttCodEmpresa) & "'"
            Sql = Sql & " AND cttNroFilial = " & mcttNroFilial
            Sql = Sql & " AND cttCodCentroCusto ='" & fSqlTexto(mcttCodCentroCusto) & "'"
            Sql = Sql & " AND cttCodLotacao ='" & fSqlTexto(mcttCodLotacao) & "'"
            Sql = Sql & " AND cttCodProjeto ='" & fSqlTexto(mcttCodProjeto) & "'"
            Sql = Sql & " AND cttCodAtividade ='" & fSqlTexto(mcttCodAtividade) & "'"
            Sql = Sql & " AND cttCodPessoa = " & mcttCodPessoa
            Sql = Sql & " AND cttCodGrupo = " & mcttCodGrupo
            Sql = Sql & " AND cttCodSubGrupo = " & mcttCodSubGrupo
            Sql = Sql & " AND cttCodContaEstrutMestra ='" & fSqlTexto(mcttCodContaEstrutMestra) & "'"
            rsTemp = mvarCn.Execute(Sql, , 0)

            dblValor1 = 0
            dblValor2 = 0
            ' Only a matching row triggers the retry; with none, the first error is reported
            ' below.
            If rsTemp.EOF = False Then
                If IsDBNull(rsTemp.Fields("cttValor").Value) Then
                    dblValor1 = 0
                Else
                    dblValor1 = oLib.CR_fFormataValor(rsTemp.Fields("cttValor").Value)
                End If
                If IsDBNull(rsTemp.Fields("cttRefer").Value) Then
                    dblValor2 = 0
                Else
                    dblValor2 = oLib.CR_fFormataValor(rsTemp.Fields("cttRefer").Value)
                End If
                rsTemp.Close()

                mcttValor = mcttValor + dblValor1
                mcttRefer = mcttRefer + dblValor2
                ' Switches to the UPDATE branch; a failure of that UPDATE is then reported rather
                ' than looped.
                intPasso = 2
                Resume L0
            End If
            rsTemp.Close()
        End If
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        mCodControlePessoa = 0
        Sql = ""
        Resume L1
    End Sub

    Public Property Valor() As Double
        Get
            Valor = mcttValor
        End Get
        Set(ByVal Value As Double)
            mcttValor = Value
        End Set
    End Property

    Public Property TipoSalar() As String
        Get
            TipoSalar = mcttTipoSalar
        End Get
        Set(ByVal Value As String)
            mcttTipoSalar = Value
        End Set
    End Property

    Public Property CodReceb() As String
        Get
            CodReceb = mcttCodReceb
        End Get
        Set(ByVal Value As String)
            mcttCodReceb = Value
        End Set
    End Property

    Public Property TipoPessoa() As String
        Get
            TipoPessoa = mcttTipoPessoa
        End Get
        Set(ByVal Value As String)
            mcttTipoPessoa = Value
        End Set
    End Property

    Public Property CodMaoObra() As String
        Get
            CodMaoObra = mcttCodMaoObra
        End Get
        Set(ByVal Value As String)
            mcttCodMaoObra = Value
        End Set
    End Property

    Public Property Refer() As Double
        Get
            Refer = mcttRefer
        End Get
        Set(ByVal Value As Double)
            mcttRefer = Value
        End Set
    End Property


    ''' <summary>
    ''' Assigning a connection also drops any queued batch text and open group, so set it before
    ''' saving, not between rows.
    ''' </summary>
    Public Property BD() As ADODB.Connection
        Get
            BD = mvarCn
        End Get

        Set(ByVal Value As ADODB.Connection)
            mvarCn = Value
            mvarTotalSet = True
            mCodControlePessoa = 0
            Sql = ""
        End Set
    End Property


    ''' <summary>
    ''' 0 after the last operation succeeded, 2 after it failed. In batch mode, 0 from a queuing
    ''' call does not mean the row reached the database.
    ''' </summary>
    Public ReadOnly Property Retorno() As Short
        Get
            Retorno = mvarRetorno
        End Get
    End Property

    Public WriteOnly Property TotalSet() As Boolean
        Set(ByVal Value As Boolean)
            mvarTotalSet = Value
        End Set
    End Property

    ''' <summary>
    ''' Values 1 and 2 switch the save methods to batch mode; anything else executes each row
    ''' directly.
    ''' </summary>
    Public WriteOnly Property TipoBanco() As Short
        Set(ByVal Value As Short)
            mvarTipoBanco = Value
        End Set
    End Property

    Public WriteOnly Property OrdemSet() As Short
        Set(ByVal Value As Short)
            mvarOrdemSet = Value
        End Set
    End Property

    ''' <summary>
    ''' Deletes every CONTABIL_TRAB row of the current CodEmpresa; no other property narrows it. It
    ''' also drops any queued batch, so send pending rows with Salva(9) first.
    ''' </summary>
    Public Sub Exclui()

        On Error GoTo L0

        Sql = "DELETE FROM " & mvarBDEsquema & "CONTABIL_TRAB"
        Sql = Sql & " WHERE "
        Sql = Sql & " cttCodEmpresa ='" & fSqlTexto(mcttCodEmpresa) & "'"

        Call mvarCn.Execute(Sql)

        mCodControlePessoa = 0
        Sql = ""

        mvarRetorno = 0

        Exit Sub

' Errors are reported through oErr and turned into Retorno 2; no exception reaches the caller.
L0:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2

    End Sub

    ''' <summary>
    ''' Same as Exclui, for CONTABIL_TRAB_PROJ_ATIV, and with the same effect on queued rows.
    ''' </summary>
    Public Sub ExcluiProjAtiv()

        On Error GoTo L0

        Sql = "DELETE FROM " & mvarBDEsquema & "CONTABIL_TRAB_PROJ_ATIV"
        Sql = Sql & " WHERE "
        Sql = Sql & " cttCodEmpresa ='" & fSqlTexto(mcttCodEmpresa) & "'"

        Call mvarCn.Execute(Sql)

        mCodControlePessoa = 0
        Sql = ""

        mvarRetorno = 0

        Exit Sub

' Errors are reported through oErr and turned into Retorno 2, as in Exclui.
L0:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2

    End Sub

    Private Sub Class_Initialize_VB6()

    End Sub


    ''' <summary>
    ''' Called from Dispose; On Error Resume Next lets disposal finish even if closing the recordset
    ''' throws.
    ''' </summary>
    Private Sub Class_Terminate_VB6()

        On Error Resume Next

        ' fecha o recordset.
        If Not mvarDset Is Nothing Then mvarDset.Close()
        mvarDset = Nothing

    End Sub

    ''' <summary>
    ''' Class_Initialize_VB6 is empty, so construction only applies the field initializers.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_VB6()
    End Sub

    ''' <summary>
    ''' Runs Class_Terminate_VB6 through the overload. The connection in BD is not closed here and
    ''' stays with the caller that supplied it.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The disposing flag is not read; the same cleanup runs either way.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6()
    End Sub
End Class
