''' <summary>
''' Holds one row of MOV_FINANCEIRO_HEADER in its properties and reads and writes that table through
''' the ADODB connection given in BDConexao, with one method that also deletes from
''' MOV_FINANCEIRO_DETALHE and one that updates it. Each query method builds a marked-up SQL text
''' from the current property values and passes it to oSQL.CR_Traduz; only the resulting
''' oSQL.CR_SQLGerado text is executed on mCnx. The MontaSet methods open a recordset in mDset and
''' copy its first row into the fields through sMoveDados, and LeProximo then walks the rest of the
''' rows. Writing is two-step: BuscaChave records whether the seven-column key exists, and Salva
''' relies on that result to choose between INSERT and UPDATE. BDConexao and BDClasse must be set
''' before most methods will run, and the outcome of most calls is read afterwards from Retorno.
''' </summary>
Class o77MovFinHeader
    Implements IDisposable

    Private Const ctObj As String = "o77MovFinHeader"

    ''' <summary>
    ''' Result of the last BuscaChave: True when a header row matched all seven key columns. Salva
    ''' reads it to decide between INSERT and UPDATE, and Salva itself never refreshes it.
    ''' </summary>
    Private mChaveExiste As Boolean = False
    ''' <summary>
    ''' True only after BuscaChave has finished its query. BuscaChave resets it to False at the
    ''' start and on its error path, and Salva refuses to write while it is False.
    ''' </summary>
    Private mBuscaChave As Boolean = False
    ''' <summary>
    ''' Assigned through BDConexao, and every command runs on it. Most methods stop with error 1002
    ''' when it is Nothing, but SalvaStatusDetalhe and Exclui do not check it first.
    ''' </summary>
    Private mCnx As ADODB.Connection = Nothing
    ''' <summary>
    ''' Recordset from the last MontaSet query. sMoveDados copies its current row into the fields,
    ''' and LeProximo advances it. Each MontaSet method closes and replaces it before running its
    ''' own query.
    ''' </summary>
    Private mDset As ADODB.Recordset = Nothing
    ''' <summary>
    ''' Status exposed by Retorno: 0 when a row was loaded or a write finished, 1 when a query found
    ''' no rows or LeProximo moved past the last row, and 2 after a reported error.
    ''' </summary>
    Private mRetorno As Short

    ''' <summary>
    ''' Becomes True whenever BDConexao is assigned. While it is True, Exclui leaves out the filial
    ''' condition, so a delete limited to one filial needs TotalSet = False after the connection is
    ''' set.
    ''' </summary>
    Private mTotalSet As Boolean
    ''' <summary>
    ''' Chooses the ORDER BY list in MontaSetExportacao. Only the values 0 and 1 add an ORDER BY
    ''' there.
    ''' </summary>
    Private mOrdemSet As Short
    ''' <summary>
    ''' -1 means no database class was given. The guarded methods stop with error 1020 while it
    ''' still holds -1. The shown code only compares it with -1 and never uses it otherwise.
    ''' </summary>
    Private mTipoBanco As Short = -1
    ''' <summary>
    ''' Declared without a type, so it can hold any value. Every query concatenates it after an "@"
    ''' marker, and Salva writes NULL instead when its trimmed text is empty.
    ''' </summary>
    Private mID_DATA_GERACAO            'DATA_SERVER_EVENT()
    Private mID_HORA_GERACAO As String = ""
    Private mID_EMP_CODIGO_HUMANUS As String = ""
    Private mID_EMP_RAZAO_SOC_HUMANUS As String = ""
    Private mID_EMP_COD_FIN_CONTABIL As String = ""
    Private mID_EMP_RAZAO_SOC_FIN_CONT As String = ""
    Private mID_EMP_SUP_FIN_CONTABIL As String = ""
    Private mID_FILIAL_CODIGO_HUMANUS As String = ""
    Private mID_FILIAL_DENOMINACAO_HUMANUS As String = ""
    Private mID_FILIAL_COD_FIN_CONTABIL As String = ""
    Private mID_FILIAL_SUP_FIN_CONTABIL As String = ""
    Private mID_COMPETENCIA As String = ""
    Private mID_ESPECIE_PAGAMENTO As String = ""
    Private mID_ESPECIE_PAGAMENTO_DENOM As String = ""
    Private mID_SIGLA_AREA As String = ""
    Private mID_SIGLA_PAGAMENTO As String = ""
    Private mID_TITULO As String = ""
    Private mID_SERIE As String = ""
    Private mID_CALENDARIO As String = ""
    Private mID_CALENDARIO_DENOMINACAO As String = ""
    Private mID_FLOUT As String = ""
    Private mID_FLOUT_SINAL As String = ""
    Private mID_FLOUT_A_P As String = ""
    Private mID_NATUREZA_DESPESA As String = ""
    Private mID_NATUREZA_DESPESA_DENOM As String = ""
    Private mID_DATA_EMISSAO As String = ""
    Private mID_DATA_VENCIMENTO As String = ""
    Private mID_INVOICE As String = ""
    Private mID_STATUS_TITULO As String = ""
    Private mID_VALOR_TOTAL_TITULO As String = ""
    Private mID_TEXTO_ERRO As String = ""
    Private mID_DATA_SYSTEM As String = ""
    ''' <summary>
    ''' Appended verbatim by MontaSetComp after its WHERE conditions and before its ORDER BY.
    ''' Nothing is inserted in between, so the text must begin with a space and a connector, for
    ''' example " AND ID_SERIE = ...".
    ''' </summary>
    Private mSqlComplementar As String = ""
    Private mID_PATR_AFETACAO_CODIGO As String = ""
    Private mID_ANEXO_SIM_NAO_DOC As String = ""
    Private mID_SQPROCESSO As String = ""
    Private mID_SQREGISTRO As String = ""
    ''' <summary>
    ''' When it is 1, MontaSetExportacao and ContaSetExportacao also filter on ID_ESPECIE_PAGAMENTO.
    ''' Any other value leaves payment type out of their filters.
    ''' </summary>
    Private mID_UTL_ESPECIE As Short
    ''' <summary>
    ''' 0 sorts by title. Any other value places ID_DATA_VENCIMENTO just before ID_TITULO in the
    ''' ORDER BY of MontaSetComp and MontaSetExportacao.
    ''' </summary>
    Private mID_ORDER_DTVENC As Short

    Public Property ID_PATR_AFETACAO_CODIGO() As String
        Get
            ID_PATR_AFETACAO_CODIGO = mID_PATR_AFETACAO_CODIGO
        End Get
        Set(ByVal value As String)
            mID_PATR_AFETACAO_CODIGO = value
        End Set
    End Property
    ''' <summary>
    ''' Untyped property: the value arrives as an object and is converted to Short on assignment, so
    ''' a non-numeric value fails here rather than inside a query method.
    ''' </summary>
    Public Property ID_UTL_ESPECIE()
        Get
            ID_UTL_ESPECIE = mID_UTL_ESPECIE
        End Get
        Set(ByVal value)
            mID_UTL_ESPECIE = value
        End Set
    End Property
    ''' <summary>
    ''' Also untyped and converted to Short when stored. Because of that, a value such as "1" and
    ''' the number 1 give the same sort order.
    ''' </summary>
    Public Property ID_ORDER_DTVENC()
        Get
            ID_ORDER_DTVENC = mID_ORDER_DTVENC
        End Get
        Set(ByVal value)
            mID_ORDER_DTVENC = value
        End Set
    End Property
    ''' <summary>
    ''' Untyped like its field, so the getter returns whatever was assigned. After sMoveDados it
    ''' returns the database value, or "" when the column was null.
    ''' </summary>
    Public Property ID_DATA_GERACAO()
        Get
            ID_DATA_GERACAO = mID_DATA_GERACAO
        End Get
        Set(ByVal value)
            mID_DATA_GERACAO = value
        End Set
    End Property

    Public Property ID_HORA_GERACAO() As String
        Get
            ID_HORA_GERACAO = mID_HORA_GERACAO
        End Get
        Set(ByVal value As String)
            mID_HORA_GERACAO = value
        End Set
    End Property

    Public Property ID_EMP_CODIGO_HUMANUS() As String
        Get
            ID_EMP_CODIGO_HUMANUS = mID_EMP_CODIGO_HUMANUS
        End Get
        Set(ByVal value As String)
            mID_EMP_CODIGO_HUMANUS = value
        End Set
    End Property

    Public Property ID_ANEXO_SIM_NAO_DOC() As String
        Get
            ID_ANEXO_SIM_NAO_DOC = mID_ANEXO_SIM_NAO_DOC
        End Get
        Set(ByVal value As String)
            mID_ANEXO_SIM_NAO_DOC = value
        End Set
    End Property
    Public Property ID_SQPROCESSO() As String
        Get
            ID_SQPROCESSO = mID_SQPROCESSO
        End Get
        Set(ByVal value As String)
            mID_SQPROCESSO = value
        End Set
    End Property
    Public Property ID_SQREGISTRO() As String
        Get
            ID_SQREGISTRO = mID_SQREGISTRO
        End Get
        Set(ByVal value As String)
            mID_SQREGISTRO = value
        End Set
    End Property
    Public Property ID_EMP_RAZAO_SOC_HUMANUS() As String
        Get
            ID_EMP_RAZAO_SOC_HUMANUS = mID_EMP_RAZAO_SOC_HUMANUS
        End Get
        Set(ByVal value As String)
            mID_EMP_RAZAO_SOC_HUMANUS = value
        End Set
    End Property

    Public Property ID_EMP_COD_FIN_CONTABIL() As String
        Get
            ID_EMP_COD_FIN_CONTABIL = mID_EMP_COD_FIN_CONTABIL
        End Get
        Set(ByVal value As String)
            mID_EMP_COD_FIN_CONTABIL = value
        End Set
    End Property

    Public Property ID_EMP_RAZAO_SOC_FIN_CONT() As String
        Get
            ID_EMP_RAZAO_SOC_FIN_CONT = mID_EMP_RAZAO_SOC_FIN_CONT
        End Get
        Set(ByVal value As String)
            mID_EMP_RAZAO_SOC_FIN_CONT = value
        End Set
    End Property

    Public Property ID_EMP_SUP_FIN_CONTABIL() As String
        Get
            ID_EMP_SUP_FIN_CONTABIL = mID_EMP_SUP_FIN_CONTABIL
        End Get
        Set(ByVal value As String)
            mID_EMP_SUP_FIN_CONTABIL = value
        End Set
    End Property

    Public Property ID_FILIAL_CODIGO_HUMANUS() As String
        Get
            ID_FILIAL_CODIGO_HUMANUS = mID_FILIAL_CODIGO_HUMANUS
        End Get
        Set(ByVal value As String)
            mID_FILIAL_CODIGO_HUMANUS = value
        End Set
    End Property

    Public Property ID_FILIAL_DENOMINACAO_HUMANUS() As String
        Get
            ID_FILIAL_DENOMINACAO_HUMANUS = mID_FILIAL_DENOMINACAO_HUMANUS
        End Get
        Set(ByVal value As String)
            mID_FILIAL_DENOMINACAO_HUMANUS = value
        End Set
    End Property

    Public Property ID_FILIAL_COD_FIN_CONTABIL() As String
        Get
            ID_FILIAL_COD_FIN_CONTABIL = mID_FILIAL_COD_FIN_CONTABIL
        End Get
        Set(ByVal value As String)
            mID_FILIAL_COD_FIN_CONTABIL = value
        End Set
    End Property

    Public Property ID_FILIAL_SUP_FIN_CONTABIL() As String
        Get
            ID_FILIAL_SUP_FIN_CONTABIL = mID_FILIAL_SUP_FIN_CONTABIL
        End Get
        Set(ByVal value As String)
            mID_FILIAL_SUP_FIN_CONTABIL = value
        End Set
    End Property

    Public Property ID_COMPETENCIA() As String
        Get
            ID_COMPETENCIA = mID_COMPETENCIA
        End Get
        Set(ByVal value As String)
            mID_COMPETENCIA = value
        End Set
    End Property

    Public Property ID_ESPECIE_PAGAMENTO() As String
        Get
            ID_ESPECIE_PAGAMENTO = mID_ESPECIE_PAGAMENTO
        End Get
        Set(ByVal value As String)
            mID_ESPECIE_PAGAMENTO = value
        End Set
    End Property

    Public Property ID_ESPECIE_PAGAMENTO_DENOM() As String
        Get
            ID_ESPECIE_PAGAMENTO_DENOM = mID_ESPECIE_PAGAMENTO_DENOM
        End Get
        Set(ByVal value As String)
            mID_ESPECIE_PAGAMENTO_DENOM = value
        End Set
    End Property

    Public Property ID_SIGLA_AREA() As String
        Get
            ID_SIGLA_AREA = mID_SIGLA_AREA
        End Get
        Set(ByVal value As String)
            mID_SIGLA_AREA = value
        End Set
    End Property

    Public Property ID_SIGLA_PAGAMENTO() As String
        Get
            ID_SIGLA_PAGAMENTO = mID_SIGLA_PAGAMENTO
        End Get
        Set(ByVal value As String)
            mID_SIGLA_PAGAMENTO = value
        End Set
    End Property

    Public Property ID_TITULO() As String
        Get
            ID_TITULO = mID_TITULO
        End Get
        Set(ByVal value As String)
            mID_TITULO = value
        End Set
    End Property

    Public Property ID_SERIE() As String
        Get
            ID_SERIE = mID_SERIE
        End Get
        Set(ByVal value As String)
            mID_SERIE = value
        End Set
    End Property

    Public Property ID_CALENDARIO() As String
        Get
            ID_CALENDARIO = mID_CALENDARIO
        End Get
        Set(ByVal value As String)
            mID_CALENDARIO = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only. The text stays in effect for every later MontaSetComp call until it is replaced,
    ''' because nothing in the class clears it.
    ''' </summary>
    Public WriteOnly Property SqlComplementar() As String
        Set(ByVal value As String)
            mSqlComplementar = value
        End Set
    End Property

    Public Property ID_CALENDARIO_DENOMINACAO() As String
        Get
            ID_CALENDARIO_DENOMINACAO = mID_CALENDARIO_DENOMINACAO
        End Get
        Set(ByVal value As String)
            mID_CALENDARIO_DENOMINACAO = value
        End Set
    End Property

    Public Property ID_FLOUT() As String
        Get
            ID_FLOUT = mID_FLOUT
        End Get
        Set(ByVal value As String)
            mID_FLOUT = value
        End Set
    End Property

    Public Property ID_FLOUT_SINAL() As String
        Get
            ID_FLOUT_SINAL = mID_FLOUT_SINAL
        End Get
        Set(ByVal value As String)
            mID_FLOUT_SINAL = value
        End Set
    End Property

    Public Property ID_FLOUT_A_P() As String
        Get
            ID_FLOUT_A_P = mID_FLOUT_A_P
        End Get
        Set(ByVal value As String)
            mID_FLOUT_A_P = value
        End Set
    End Property

    Public Property ID_NATUREZA_DESPESA() As String
        Get
            ID_NATUREZA_DESPESA = mID_NATUREZA_DESPESA
        End Get
        Set(ByVal value As String)
            mID_NATUREZA_DESPESA = value
        End Set
    End Property

    Public Property ID_NATUREZA_DESPESA_DENOM() As String
        Get
            ID_NATUREZA_DESPESA_DENOM = mID_NATUREZA_DESPESA_DENOM
        End Get
        Set(ByVal value As String)
            mID_NATUREZA_DESPESA_DENOM = value
        End Set
    End Property

    Public Property ID_DATA_EMISSAO() As String
        Get
            ID_DATA_EMISSAO = mID_DATA_EMISSAO
        End Get
        Set(ByVal value As String)
            mID_DATA_EMISSAO = value
        End Set
    End Property

    Public Property ID_DATA_VENCIMENTO() As String
        Get
            ID_DATA_VENCIMENTO = mID_DATA_VENCIMENTO
        End Get
        Set(ByVal value As String)
            mID_DATA_VENCIMENTO = value
        End Set
    End Property

    Public Property ID_INVOICE() As String
        Get
            ID_INVOICE = mID_INVOICE
        End Get
        Set(ByVal value As String)
            mID_INVOICE = value
        End Set
    End Property

    Public Property ID_STATUS_TITULO() As String
        Get
            ID_STATUS_TITULO = mID_STATUS_TITULO
        End Get
        Set(ByVal value As String)
            mID_STATUS_TITULO = value
        End Set
    End Property

    Public Property ID_VALOR_TOTAL_TITULO() As String
        Get
            ID_VALOR_TOTAL_TITULO = mID_VALOR_TOTAL_TITULO
        End Get
        Set(ByVal value As String)
            mID_VALOR_TOTAL_TITULO = value
        End Set
    End Property

    Public Property ID_TEXTO_ERRO() As String
        Get
            ID_TEXTO_ERRO = mID_TEXTO_ERRO
        End Get
        Set(ByVal value As String)
            mID_TEXTO_ERRO = value
        End Set
    End Property

    Public Property ID_DATA_SYSTEM() As String
        Get
            ID_DATA_SYSTEM = mID_DATA_SYSTEM
        End Get
        Set(ByVal value As String)
            mID_DATA_SYSTEM = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the connection also switches mTotalSet to True. That widens Exclui to every filial
    ''' unless TotalSet is assigned afterwards.
    ''' </summary>
    Public Property BDConexao() As ADODB.Connection
        Get
            BDConexao = mCnx
        End Get
        Set(ByVal Value As ADODB.Connection)
            mCnx = Value
            mTotalSet = True
        End Set
    End Property

    ''' <summary>
    ''' Read after a query or write method. Some failure paths leave the previous value in place
    ''' instead of setting 2: the BuscaChave and VerifChavePrinc failures, the RemoveChavePrinc
    ''' guards, and the ContaSetExportacao translation failure.
    ''' </summary>
    Public ReadOnly Property Retorno() As Short
        Get
            Retorno = mRetorno
        End Get
    End Property

    ''' <summary>
    ''' Must be assigned after BDConexao, because that setter overwrites this flag with True.
    ''' </summary>
    Public WriteOnly Property TotalSet() As Boolean
        Set(ByVal Value As Boolean)
            mTotalSet = Value
        End Set
    End Property

    ''' <summary>
    ''' Any value other than -1 lets the methods that check it pass their database-class check.
    ''' </summary>
    Public WriteOnly Property BDClasse() As Short
        Set(ByVal Value As Short)
            mTipoBanco = Value
        End Set
    End Property

    ''' <summary>
    ''' Used only by MontaSetExportacao. Values other than 0 and 1 produce a query with no ORDER BY
    ''' there.
    ''' </summary>
    Public WriteOnly Property OrdemSet() As Short
        Set(ByVal Value As Short)

            mOrdemSet = Value

        End Set
    End Property

    ''' <summary>
    ''' Loads into the fields the header row that matches all seven key values: date, time, empresa,
    ''' filial, competência, payment type and title. Afterwards mRetorno is 0 when the row was
    ''' found, 1 when it is absent and 2 on any error.
    ''' </summary>
    Public Sub MontaSet()

        ' A runtime failure anywhere below, including one raised by Execute, jumps to LclErro.
        ' There it is reported and mRetorno becomes 2.
        On Error GoTo LclErro

        Dim mSQL As String = ""

        '----
        If mCnx Is Nothing Then
            '... Erro de Conexão com o BD
            Call oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' These guards run before mDset is touched, so on failure the previous recordset and the
        ' values already loaded stay as they were.
        If mTipoBanco = -1 Then
            '... Banco não informado
            Call oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If

        '----
        If Not mDset Is Nothing AndAlso mDset.State = ADODB.ObjectStateEnum.adStateOpen Then mDset.Close()
        ' Close is called only when the recordset is open, because closing one that was never
        ' opened raises an error. The new empty object is in any case replaced by the one Execute
        ' returns.
        mDset = Nothing
        mDset = New ADODB.Recordset

        '-----
        mSQL = "SELECT * FROM MOV_FINANCEIRO_HEADER"

        ' Key values are spliced into the text with markers: "@" before the generation date, and
        ' "$[" with "]" around text values. The marked text goes to oSQL.CR_Traduz, and only its
        ' CR_SQLGerado result is executed.
        mSQL = mSQL & " WHERE "

        mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO
        mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"

        mSQL = mSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"

        mSQL = mSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        mSQL = mSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        mSQL = mSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"

        '-----

        If oSQL.CR_Traduz(mSQL, False) Then
            ' Execute returns a fresh recordset positioned on the first matching row, which
            ' replaces the empty one created above.
            mDset = mCnx.Execute(oSQL.CR_SQLGerado)
        Else
            ' On a translation failure the message and the generated text are shown together. The
            ' value 16 is the number that vbCritical stands for in the other calls.
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: MontaSet", 0)
            mRetorno = 2
            Exit Sub
        End If


        '----
        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If

        ' Copies the first row into the fields and sets mRetorno to 0, or to 2 if reading a column
        ' fails.
        Call sMoveDados()

        '----
        Exit Sub

' Reached only through On Error. It reports the runtime error and marks the call as failed.
LclErro:
        '... Erro ao montar Recordset [mDset]
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)
        mRetorno = 2
        Exit Sub

    End Sub

    ''' <summary>
    ''' Opens a multi-row set filtered by competência and optionally by empresa, generation date,
    ''' generation time and extra text, sorted by the key columns, and loads the first row.
    ''' LeProximo reads the later rows. For example, with empresa, date and time all empty, the
    ''' WHERE keeps only ID_COMPETENCIA plus mSqlComplementar.
    ''' </summary>
    Public Sub MontaSetComp()

        On Error GoTo LclErro


        Dim mSQL As String = ""

        '----
        If mCnx Is Nothing Then
            '... Erro de Conexão com o BD
            Call oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSetComp", 1)
            mRetorno = 2
            Exit Sub
        End If

        If mTipoBanco = -1 Then
            '... Banco não informado
            Call oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSetComp", 1)
            mRetorno = 2
            Exit Sub
        End If

        '----
        If Not mDset Is Nothing AndAlso mDset.State = ADODB.ObjectStateEnum.adStateOpen Then mDset.Close()
        mDset = Nothing
        mDset = New ADODB.Recordset

        '-----
        mSQL = "SELECT * FROM MOV_FINANCEIRO_HEADER"

        ' Empresa is optional. When it is blank the WHERE starts from competência alone, so each
        ' later condition can begin with " AND " either way.
        If mID_EMP_CODIGO_HUMANUS <> "" Then
            mSQL = mSQL & " WHERE ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
            mSQL = mSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        Else
            mSQL = mSQL & " WHERE ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        End If


        ' An unset date (Nothing) and an empty string both compare equal to "" in this test, so
        ' the date filter is dropped in both cases.
        If CStr(mID_DATA_GERACAO) <> "" Then
            mSQL = mSQL & " AND ID_DATA_GERACAO = @" & mID_DATA_GERACAO
        End If

        ' A blank time leaves the time filter out, even when a date was given, so every generation
        ' on that date is returned.
        If mID_HORA_GERACAO <> "" Then
            mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        End If

        ' The complementary text lands between the filters and ORDER BY. If it is empty, the query
        ' is unchanged.
        mSQL = mSQL & mSqlComplementar
        ' o número 1 vem da tela SELTITMOVFORM
        ' 0) ordena por titulo
        ' 1) ordena por vencimento e titulo
        If mID_ORDER_DTVENC = 0 Then
            '(numero 0 / Titulo/ NF)
            mSQL = mSQL & " ORDER BY ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, "
            mSQL = mSQL & " ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA,ID_ESPECIE_PAGAMENTO,ID_TITULO ASC"
        Else
            '(numero 1 /Data de vencimento /NF)
            mSQL = mSQL & " ORDER BY ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, "
            mSQL = mSQL & " ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA,ID_ESPECIE_PAGAMENTO,ID_DATA_VENCIMENTO,ID_TITULO ASC"
        End If
        '----

        If oSQL.CR_Traduz(mSQL, False) Then
            ' The recordset returned here is the one that LeProximo will walk row by row.
            mDset = mCnx.Execute(oSQL.CR_SQLGerado)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: MontaSetComp", 0)
            mRetorno = 2
            Exit Sub
        End If


        '----
        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If

        ' Loads the first row. Callers can then loop on LeProximo while Retorno stays 0.
        Call sMoveDados()

        '----
        Exit Sub

LclErro:
        '... Erro ao montar Recordset [mDset]
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSetComp", 0)
        mRetorno = 2
        Exit Sub

    End Sub

    'Rotina Refeita com objetivo de refazer a Pesquisa Setor MOV_FINANCEIRO_HEADER utilizado na
    'Exportação de Dados para ALM
    Public Sub MontaSetExportacao(ByVal pLista As String)

        ' Selects the header rows of one generation batch (date, time, empresa and competência)
        ' for export, optionally narrowed to one payment type and a list of titles, and loads the
        ' first row. pLista is pasted verbatim inside "IN LIST (...)", so its items reach the SQL
        ' text exactly as the caller wrote them.
        On Error GoTo LclErro1

        Dim mSQL As String = ""

        '----
        If mCnx Is Nothing Then
            '... Erro de Conexão com o BD
            Call oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSetExportacao1", 1)
            mRetorno = 2
            Exit Sub
        End If

        If mTipoBanco = -1 Then
            '... Banco não informado
            Call oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSetExportacao1", 1)
            mRetorno = 2
            Exit Sub
        End If

        '----
        If Not mDset Is Nothing AndAlso mDset.State = ADODB.ObjectStateEnum.adStateOpen Then mDset.Close()
        mDset = Nothing
        mDset = New ADODB.Recordset

        '-----

        mSQL = "SELECT *"

        mSQL = mSQL & " FROM "

        mSQL = mSQL & "MOV_FINANCEIRO_HEADER"

        mSQL = mSQL & " WHERE "

        mSQL = mSQL & "ID_DATA_GERACAO = @" & mID_DATA_GERACAO

        mSQL = mSQL & " AND "

        mSQL = mSQL & "ID_HORA_GERACAO = $[" & mID_HORA_GERACAO & "]"

        mSQL = mSQL & " AND "

        mSQL = mSQL & "ID_EMP_CODIGO_HUMANUS = $[" & mID_EMP_CODIGO_HUMANUS & "]"

        mSQL = mSQL & " AND "

        mSQL = mSQL & "ID_COMPETENCIA = $[" & mID_COMPETENCIA & "]"
        ' This condition is controlled by ID_UTL_ESPECIE, not by whether a payment type is set.
        ' With any value other than 1, a filled ID_ESPECIE_PAGAMENTO is ignored.
        If mID_UTL_ESPECIE = 1 Then
            mSQL = mSQL & "AND ID_ESPECIE_PAGAMENTO = $[" & mID_ESPECIE_PAGAMENTO & "]"
        End If

        ' A blank or whitespace-only list adds no title filter, so every title of the batch is
        ' returned.
        If Trim(pLista) <> "" Then
            mSQL = mSQL & " AND ID_TITULO IN LIST (" & pLista & ")"
        End If

        'Ordena por titulo (0) Ordena por vencimento(1)

        If mID_ORDER_DTVENC = 0 Then
            Select Case mOrdemSet
                Case 0

                    mSQL = mSQL & " ORDER BY "

                    mSQL = mSQL & "ID_FILIAL_CODIGO_HUMANUS ASC, ID_ESPECIE_PAGAMENTO ASC, ID_TITULO ASC"

                Case 1

                    mSQL = mSQL & " ORDER BY "

                    mSQL = mSQL & "ID_ESPECIE_PAGAMENTO ASC, ID_TITULO ASC"

            End Select

        Else

            Select Case mOrdemSet
                Case 0
                    mSQL = mSQL & " ORDER BY "

                    mSQL = mSQL & "ID_FILIAL_CODIGO_HUMANUS ASC, ID_ESPECIE_PAGAMENTO ASC, ID_DATA_VENCIMENTO ASC, ID_TITULO ASC"
                Case 1
                    mSQL = mSQL & " ORDER BY "

                    mSQL = mSQL & "ID_ESPECIE_PAGAMENTO ASC,ID_DATA_VENCIMENTO, ID_TITULO ASC"
            End Select
        End If

        '-----


        If oSQL.CR_Traduz(mSQL, False) Then
            ' Replaces mDset with the export rows, and LeProximo continues from the first of them.
            mDset = mCnx.Execute(oSQL.CR_SQLGerado)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: MontaSetExportação", 0)
            mRetorno = 2
            Exit Sub
        End If

        '----
        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If

        Call sMoveDados()

        '----
        Exit Sub

' Reports under the name MontaSetExportacao1, the same name the guards use, so the message text is
' identical for guard and runtime failures.
LclErro1:
        '... Erro ao montar Recordset [mDset]
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSetExportacao1", 0)
        mRetorno = 2
        Exit Sub

    End Sub

    ''' <summary>
    ''' Selects the header rows that match all seven key columns, like MontaSet, and loads the
    ''' first. Here, however, filial and title are written after a "%" marker without the "$[" "]"
    ''' wrapper, so CR_Traduz receives those two values in a different form from the other text
    ''' values.
    ''' </summary>
    Public Sub MontaSetExportacaoTitGlobal()

        On Error GoTo LclErro1

        Dim mSQL As String = ""

        '----
        If mCnx Is Nothing Then
            '... Erro de Conexão com o BD
            Call oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSetExportacaoTitGlobal", 1)
            mRetorno = 2
            Exit Sub
        End If

        If mTipoBanco = -1 Then
            '... Banco não informado
            Call oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSetExportacaoTitGlobal", 1)
            mRetorno = 2
            Exit Sub
        End If

        '----
        If Not mDset Is Nothing AndAlso mDset.State = ADODB.ObjectStateEnum.adStateOpen Then mDset.Close()
        mDset = Nothing
        mDset = New ADODB.Recordset

        '-----

        mSQL = "SELECT *"

        mSQL = mSQL & " FROM "

        mSQL = mSQL & "MOV_FINANCEIRO_HEADER"

        mSQL = mSQL & " WHERE "

        mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO

        '----
        mSQL = mSQL & " AND ID_HORA_GERACAO = $[" & mID_HORA_GERACAO & "]"

        mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS = $[" & mID_EMP_CODIGO_HUMANUS & "]"

        ' Filial goes after the "%" marker with no closing bracket, unlike the "$[...]" form used
        ' for the same column in MontaSet.
        mSQL = mSQL & " AND ID_FILIAL_CODIGO_HUMANUS = %" & mID_FILIAL_CODIGO_HUMANUS

        mSQL = mSQL & " AND ID_COMPETENCIA = $[" & mID_COMPETENCIA & "]"

        mSQL = mSQL & " AND ID_ESPECIE_PAGAMENTO = $[" & mID_ESPECIE_PAGAMENTO & "]"

        ' Title uses the same "%" form, so both of these values reach the translator without
        ' brackets.
        mSQL = mSQL & " AND ID_TITULO = %" & mID_TITULO

        '-----
        If oSQL.CR_Traduz(mSQL, False) Then
            ' As in the other MontaSet methods, the returned recordset replaces mDset and its
            ' first row is loaded below.
            mDset = mCnx.Execute(oSQL.CR_SQLGerado)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: MontaSetExportação", 0)
            mRetorno = 2
            Exit Sub
        End If

        '----
        If mDset.EOF Then
            ' No match gives mRetorno 1, and the fields keep their earlier values.
            mRetorno = 1
            Exit Sub
        End If

        Call sMoveDados()

        '----
        Exit Sub

LclErro1:
        '... Erro ao montar Recordset [mDset]
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSetExportacaoTitGlobal", 0)
        mRetorno = 2
        Exit Sub

    End Sub

    Public Function ContaSetExportacao(ByVal pLista As String) As Integer

        ' Counts the rows that MontaSetExportacao would return for the same properties and pLista:
        ' the filters are the same, with no ORDER BY. It uses its own recordset, so a set being
        ' read through mDset is left where it is.
        On Error GoTo LclErro1

        Dim mSQL As String = ""
        Dim mDsetAux As ADODB.Recordset

        '-- 
        If mCnx Is Nothing Then
            '... Erro de Conexão com o BD
            Call oErr.CR_ExibeErros(1002, "", vbCritical, "Método: ContaSetExportacao", 1)
            ' The guard exits return the function's default 0 and also set mRetorno to 2. A caller
            ' can therefore tell "no rows" apart from failure only through Retorno.
            mRetorno = 2
            Exit Function
        End If

        If mTipoBanco = -1 Then
            '... Banco não informado
            Call oErr.CR_ExibeErros(1020, "", vbCritical, "Método: ContaSetExportacao", 1)
            mRetorno = 2
            Exit Function
        End If

        '----
        mDsetAux = Nothing
        mDsetAux = New ADODB.Recordset

        mSQL = "SELECT COUNT(*) AS TotReg"

        mSQL = mSQL & " FROM "

        mSQL = mSQL & "MOV_FINANCEIRO_HEADER"

        mSQL = mSQL & " WHERE "

        mSQL = mSQL & "ID_DATA_GERACAO = @" & mID_DATA_GERACAO

        mSQL = mSQL & " AND "

        mSQL = mSQL & "ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"

        mSQL = mSQL & " AND "

        mSQL = mSQL & "ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"

        mSQL = mSQL & " AND "

        mSQL = mSQL & "ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        ' This mirrors the payment-type condition in MontaSetExportacao, so the count and the rows
        ' stay consistent.
        If mID_UTL_ESPECIE = 1 Then
            mSQL = mSQL & " AND ID_ESPECIE_PAGAMENTO = $[" & mID_ESPECIE_PAGAMENTO & "]"
        End If

        ' Same verbatim list handling as the export query. A blank list counts the whole batch.
        If Trim(pLista) <> "" Then
            mSQL = mSQL & " AND ID_TITULO IN LIST (" & pLista & ")"
        End If


        If oSQL.CR_Traduz(mSQL, False) Then
            mDsetAux = mCnx.Execute(oSQL.CR_SQLGerado)
            ' "0 &" builds a string before the implicit conversion to Integer. A count of 42
            ' becomes "042", which converts to 42, and a null count becomes "0", which converts to
            ' 0.
            ContaSetExportacao = 0 & mDsetAux.Fields("TotReg").Value
        Else
            ' After a translation failure the function returns its default 0 and mRetorno keeps
            ' its previous value.
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: ContaSetExportacao", 0)
        End If

        '----

LclSai:
        ' Shared by the normal path and the error path, so the auxiliary recordset is closed
        ' either way.
        If Not mDsetAux Is Nothing AndAlso mDsetAux.State = ADODB.ObjectStateEnum.adStateOpen Then mDsetAux.Close()
        mDsetAux = Nothing

        Exit Function

LclErro1:
        ' Reports the error and returns 0. Resume then leads back to the cleanup at LclSai.
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: ContaSetExportacao", 0)
        ContaSetExportacao = 0
        Resume LclSai

    End Function

    ''' <summary>
    ''' Checks whether a header row exists for all seven key columns and records the answer in
    ''' mChaveExiste. It also sets mBuscaChave, which Salva requires before writing. It never
    ''' changes mRetorno.
    ''' </summary>
    Public Function BuscaChave() As Boolean

        On Error GoTo LclErro2

        Dim mSQL As String = ""
        Dim mDsetAux As ADODB.Recordset

        '-- 
        mBuscaChave = False
        BuscaChave = False

        If mCnx Is Nothing Then
            '... Erro de Conexão com o BD
            Call oErr.CR_ExibeErros(1002, "", vbCritical, "Método: BuscaChave", 1)
            ' Guard failures return False with mBuscaChave still False, so a following Salva stops
            ' with error 1024.
            Exit Function
        End If

        If mTipoBanco = -1 Then
            '... Banco não informado
            Call oErr.CR_ExibeErros(1020, "", vbCritical, "Método: BuscaChave", 1)
            Exit Function
        End If

        '----
        mSQL = "SELECT * FROM MOV_FINANCEIRO_HEADER"

        mSQL = mSQL & " WHERE "

        mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO
        mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        mSQL = mSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
        mSQL = mSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        mSQL = mSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        mSQL = mSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"


        '----
        If oSQL.CR_Traduz(mSQL, False) Then
            mDsetAux = mCnx.Execute(oSQL.CR_SQLGerado)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: BuscaChave", 0)
            ' Jumping to LclSai skips the flag updates below, so mBuscaChave stays False after a
            ' translation failure.
            GoTo LclSai
        End If
        '----
        If mDsetAux.EOF Then
            mChaveExiste = False
            BuscaChave = False
        Else
            mChaveExiste = True
            BuscaChave = True
        End If
        ' Set only after the existence test has completed, marking mChaveExiste as current for
        ' Salva.
        mBuscaChave = True

LclSai:
        ' Closes the auxiliary recordset on every path, including after the error handler resumes
        ' here.
        If Not mDsetAux Is Nothing AndAlso mDsetAux.State = ADODB.ObjectStateEnum.adStateOpen Then mDsetAux.Close()
        mDsetAux = Nothing

        Exit Function

LclErro2:
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: BuscaChave", 0)
        ' Clears the flags on a runtime error so that Salva cannot act on a half-finished check.
        mBuscaChave = False
        BuscaChave = False
        Resume LclSai

    End Function

    ''' <summary>
    ''' Reports whether any header row exists for the generation date, time and empresa alone, which
    ''' shows whether that batch has rows at all. It changes neither the BuscaChave flags nor
    ''' mRetorno.
    ''' </summary>
    Public Function VerifChavePrinc() As Boolean

        On Error GoTo LclErro2

        Dim mSQL As String = ""
        Dim mDsetAux As ADODB.Recordset

        '----
        If mCnx Is Nothing Then
            '... Erro de Conexão com o BD
            Call oErr.CR_ExibeErros(1002, "", vbCritical, "Método: Verificação Chave Principal - Mov. Header", 1)
            ' Guard failures return the default False.
            Exit Function
        End If

        If mTipoBanco = -1 Then
            '... Banco não informado
            Call oErr.CR_ExibeErros(1020, "", vbCritical, "Método: Verificação Chave Principal - Mov. Header", 1)
            Exit Function
        End If

        '----
        mSQL = "SELECT * FROM MOV_FINANCEIRO_HEADER"

        mSQL = mSQL & " WHERE "

        mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO

        mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"

        mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"

        '-----
        'Define a Consulta
        If oSQL.CR_Traduz(mSQL, False) Then
            mDsetAux = mCnx.Execute(oSQL.CR_SQLGerado)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: Verificação Chave Principal - Mov. Header", 0)
            ' A translation failure also returns False, because the result is never assigned
            ' before LclSai.
            GoTo LclSai
        End If

        '----
        If mDsetAux.EOF Then
            VerifChavePrinc = False
        Else
            VerifChavePrinc = True
        End If

        '----
LclSai:
        If Not mDsetAux Is Nothing AndAlso mDsetAux.State = ADODB.ObjectStateEnum.adStateOpen Then mDsetAux.Close()
        mDsetAux = Nothing

        Exit Function

LclErro2:
        Call oErr.CR_ExibeErros(Err.Number, _
                                Err.Description, vbCritical, _
                                "Método: Verificação Chave Principal - Mov. Header", 0)

        ' On a runtime error the function reports it and returns True, so callers treat the batch
        ' as present.
        VerifChavePrinc = True

        Resume LclSai

    End Function

    ''' <summary>
    ''' Deletes every header row and then every detail row of MOV_FINANCEIRO_DETALHE for the
    ''' generation date, time and empresa. It returns True only when both DELETE commands ran.
    ''' </summary>
    Public Function RemoveChavePrinc() As Boolean

        On Error GoTo LclErro

        Dim mSQL As String = ""

        '---
        If mCnx Is Nothing Then
            '... Erro de Conexão com o BD
            Call oErr.CR_ExibeErros(1002, "", vbCritical, "Método: Verificação Chave Principal - Mov. Header", 1)
            ' Guard failures return the default False and leave mRetorno unchanged.
            Exit Function
        End If

        If mTipoBanco = -1 Then
            '... Banco não informado
            Call oErr.CR_ExibeErros(1020, "", vbCritical, "Método: Verificação Chave Principal - Mov. Header", 1)
            Exit Function
        End If

        '----
        mSQL = "DELETE FROM MOV_FINANCEIRO_HEADER"

        mSQL = mSQL & " WHERE "

        mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO

        mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"

        mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"

        '-----
        'Define a Consulta
        If oSQL.CR_Traduz(mSQL, False) Then
            ' Run as a command with no recordset kept. How many rows were affected is not
            ' examined.
            mCnx.Execute(oSQL.CR_SQLGerado, , -1)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: Verificação Chave Principal - Mov. Header", 0)
            ' Failing here means neither table was touched, because this DELETE is the first one.
            mRetorno = 2
            Exit Function
        End If

        'Exclui a tabela Mov_Finance_Detalhe

        mSQL = "DELETE FROM MOV_FINANCEIRO_DETALHE"

        ' The detail table is matched on the same three columns, so every detail row of the batch
        ' is removed, whatever its filial or title.
        mSQL = mSQL & " WHERE "

        mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO

        mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"

        mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"

        '-----
        'Define a Consulta
        If oSQL.CR_Traduz(mSQL, False) Then
            mCnx.Execute(oSQL.CR_SQLGerado,, -1)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: Verificação Chave Principal - Mov. Header", 0)
            ' If this translation fails, the header DELETE above has already run. This method
            ' starts no transaction of its own.
            mRetorno = 2
            Exit Function
        End If

        Return True

LclSai:

        Exit Function

LclErro:
        Call oErr.CR_ExibeErros(Err.Number, _
                                Err.Description, vbCritical, _
                                "Método: Verificação Chave Principal - Mov. Header", 0)

        ' A runtime error in either DELETE returns False after it is reported.
        RemoveChavePrinc = False

        Resume LclSai

    End Function


    ''' <summary>
    ''' Writes the current field values as one header row. After a successful BuscaChave, pModo 1
    ''' with no existing key inserts. Any other pModo with an existing key updates. The two
    ''' mismatched cases stop with errors 45 and 15. Salva does not refresh the BuscaChave flags, so
    ''' call BuscaChave again before each further Salva.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short)

        'pModo = 0 ==> Alteracao
        'pModo = 1 ==> Inclusao

        On Error GoTo LclErro
        Dim mModo As Short
        Dim mSQL As String = ""

        ' Error 1024 is reported when BuscaChave has not completed since the flags were last
        ' cleared.
        If mBuscaChave = False Then
            '... Erro - Operacao sem busca da chave primaria
            Call oErr.CR_ExibeErros(1024, "", vbCritical, "Método: Salva", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Worked cases: key absent with pModo 1 inserts; key absent with pModo 0 gives error 45;
        ' key present with pModo 1 gives error 15; key present with pModo 0 or 2 updates, because
        ' only 1 means inclusion.
        If mChaveExiste = False Then
            If pModo = 1 Then
                mModo = 1
                '... Ok - Inclusao
            Else
                '... Erro - Chave primária não existente
                Call oErr.CR_ExibeErros(45, "", vbCritical, "Método: Salva", 0)
                mRetorno = 2
                Exit Sub
            End If
        Else
            If pModo = 1 Then
                '... Erro - Chave primária ja existente
                Call oErr.CR_ExibeErros(15, "", vbCritical, "Método: Salva", 0)
                mRetorno = 2
                Exit Sub
            Else
                mModo = 0
                '... Ok - Alteracao
            End If
        End If

        ' The INSERT lists 36 columns, and the VALUES part below supplies 36 values in the same
        ' order. Adding or moving a column requires the same change in both lists.
        If mModo = 1 Then
            '... INCLUS?O
            mSQL = "INSERT INTO MOV_FINANCEIRO_HEADER("
            mSQL = mSQL & "ID_DATA_GERACAO,"
            mSQL = mSQL & "ID_HORA_GERACAO,"
            mSQL = mSQL & "ID_EMP_CODIGO_HUMANUS,"
            mSQL = mSQL & "ID_EMP_RAZAO_SOC_HUMANUS,"
            mSQL = mSQL & "ID_EMP_COD_FIN_CONTABIL,"
            mSQL = mSQL & "ID_EMP_RAZAO_SOC_FIN_CONT,"
            mSQL = mSQL & "ID_EMP_SUP_FIN_CONTABIL,"
            mSQL = mSQL & "ID_FILIAL_CODIGO_HUMANUS,"
            mSQL = mSQL & "ID_FILIAL_DENOMINACAO_HUMANUS,"
            mSQL = mSQL & "ID_FILIAL_COD_FIN_CONTABIL,"
            mSQL = mSQL & "ID_FILIAL_SUP_FIN_CONTABIL,"
            mSQL = mSQL & "ID_COMPETENCIA,"
            mSQL = mSQL & "ID_ESPECIE_PAGAMENTO,"
            mSQL = mSQL & "ID_ESPECIE_PAGAMENTO_DENOM,"
            mSQL = mSQL & "ID_SIGLA_AREA,"
            mSQL = mSQL & "ID_SIGLA_PAGAMENTO,"
            mSQL = mSQL & "ID_TITULO,"
            mSQL = mSQL & "ID_SERIE,"
            mSQL = mSQL & "ID_CALENDARIO,"
            mSQL = mSQL & "ID_CALENDARIO_DENOMINACAO,"
            mSQL = mSQL & "ID_FLOUT,"
            mSQL = mSQL & "ID_FLOUT_SINAL,"
            mSQL = mSQL & "ID_FLOUT_A_P,"
            mSQL = mSQL & "ID_NATUREZA_DESPESA,"
            mSQL = mSQL & "ID_NATUREZA_DESPESA_DENOM,"
            mSQL = mSQL & "ID_DATA_EMISSAO,"
            mSQL = mSQL & "ID_PATR_AFETACAO_CODIGO,"
            mSQL = mSQL & "ID_DATA_VENCIMENTO,"
            mSQL = mSQL & "ID_INVOICE,"
            mSQL = mSQL & "ID_STATUS_TITULO,"
            mSQL = mSQL & "ID_VALOR_TOTAL_TITULO,"
            mSQL = mSQL & "ID_TEXTO_ERRO,"
            mSQL = mSQL & "ID_DATA_SYSTEM, ID_ANEXO_SIM_NAO_DOC, ID_SQPROCESSO, ID_SQREGISTRO)"

            mSQL = mSQL & " VALUES ("

            '====================================================================================================


            If Trim(mID_DATA_GERACAO) = "" Then
                mSQL = mSQL & "NULL,"
            Else
                mSQL = mSQL & "@" & mID_DATA_GERACAO & ","
            End If
            mSQL = mSQL & "$[" & mID_HORA_GERACAO & "],"
            mSQL = mSQL & "$[" & mID_EMP_CODIGO_HUMANUS & "],"
            mSQL = mSQL & "$[" & mID_EMP_RAZAO_SOC_HUMANUS & "],"
            mSQL = mSQL & "$[" & mID_EMP_COD_FIN_CONTABIL & "],"
            mSQL = mSQL & "$[" & mID_EMP_RAZAO_SOC_FIN_CONT & "],"
            mSQL = mSQL & "$[" & mID_EMP_SUP_FIN_CONTABIL & "],"
            mSQL = mSQL & "$[" & mID_FILIAL_CODIGO_HUMANUS & "],"
            mSQL = mSQL & "$[" & mID_FILIAL_DENOMINACAO_HUMANUS & "],"
            mSQL = mSQL & "$[" & mID_FILIAL_COD_FIN_CONTABIL & "],"
            mSQL = mSQL & "$[" & mID_FILIAL_SUP_FIN_CONTABIL & "],"
            mSQL = mSQL & "$[" & mID_COMPETENCIA & "],"
            mSQL = mSQL & "$[" & mID_ESPECIE_PAGAMENTO & "],"
            mSQL = mSQL & "$[" & mID_ESPECIE_PAGAMENTO_DENOM & "],"
            mSQL = mSQL & "$[" & mID_SIGLA_AREA & "],"
            mSQL = mSQL & "$[" & mID_SIGLA_PAGAMENTO & "],"
            mSQL = mSQL & "$[" & mID_TITULO & "],"
            mSQL = mSQL & "$[" & mID_SERIE & "],"
            mSQL = mSQL & "$[" & mID_CALENDARIO & "],"
            mSQL = mSQL & "$[" & mID_CALENDARIO_DENOMINACAO & "],"
            mSQL = mSQL & "$[" & mID_FLOUT & "],"
            mSQL = mSQL & "$[" & mID_FLOUT_SINAL & "],"
            mSQL = mSQL & "$[" & mID_FLOUT_A_P & "],"
            mSQL = mSQL & "$[" & mID_NATUREZA_DESPESA & "],"
            mSQL = mSQL & "$[" & mID_NATUREZA_DESPESA_DENOM & "],"
            mSQL = mSQL & "$[" & mID_DATA_EMISSAO & "],"
            mSQL = mSQL & "$[" & mID_PATR_AFETACAO_CODIGO & "],"
            mSQL = mSQL & "$[" & mID_DATA_VENCIMENTO & "],"
            mSQL = mSQL & "$[" & mID_INVOICE & "],"
            mSQL = mSQL & "$[" & mID_STATUS_TITULO & "],"
            mSQL = mSQL & "$[" & mID_VALOR_TOTAL_TITULO & "],"
            mSQL = mSQL & "$[" & mID_TEXTO_ERRO & "],"
            mSQL = mSQL & "$[" & mID_DATA_SYSTEM & "],"
            mSQL = mSQL & "$[" & mID_ANEXO_SIM_NAO_DOC & "],"
            mSQL = mSQL & "$[" & mID_SQPROCESSO & "],"
            mSQL = mSQL & "$[" & mID_SQREGISTRO & "])"

        Else
            ' The UPDATE rewrites every non-key column, plus ID_TITULO, and locates the row by the
            ' seven key columns as they are now held. ID_TITULO is set to the same value it is
            ' matched on, so it never changes here.
            mSQL = "UPDATE MOV_FINANCEIRO_HEADER SET "
            mSQL = mSQL & "ID_EMP_RAZAO_SOC_HUMANUS =$[" & mID_EMP_RAZAO_SOC_HUMANUS & "],"
            mSQL = mSQL & "ID_EMP_COD_FIN_CONTABIL =$[" & mID_EMP_COD_FIN_CONTABIL & "],"
            mSQL = mSQL & "ID_EMP_RAZAO_SOC_FIN_CONT =$[" & mID_EMP_RAZAO_SOC_FIN_CONT & "],"
            mSQL = mSQL & "ID_EMP_SUP_FIN_CONTABIL =$[" & mID_EMP_SUP_FIN_CONTABIL & "],"
            mSQL = mSQL & "ID_FILIAL_DENOMINACAO_HUMANUS =$[" & mID_FILIAL_DENOMINACAO_HUMANUS & "],"
            mSQL = mSQL & "ID_FILIAL_COD_FIN_CONTABIL =$[" & mID_FILIAL_COD_FIN_CONTABIL & "],"
            mSQL = mSQL & "ID_FILIAL_SUP_FIN_CONTABIL =$[" & mID_FILIAL_SUP_FIN_CONTABIL & "],"
            mSQL = mSQL & "ID_ESPECIE_PAGAMENTO_DENOM =$[" & mID_ESPECIE_PAGAMENTO_DENOM & "],"
            mSQL = mSQL & "ID_SIGLA_AREA =$[" & mID_SIGLA_AREA & "],"
            mSQL = mSQL & "ID_SIGLA_PAGAMENTO =$[" & mID_SIGLA_PAGAMENTO & "],"
            mSQL = mSQL & "ID_TITULO =$[" & mID_TITULO & "],"
            mSQL = mSQL & "ID_SERIE =$[" & mID_SERIE & "],"
            mSQL = mSQL & "ID_CALENDARIO =$[" & mID_CALENDARIO & "],"
            mSQL = mSQL & "ID_CALENDARIO_DENOMINACAO =$[" & mID_CALENDARIO_DENOMINACAO & "],"
            mSQL = mSQL & "ID_FLOUT =$[" & mID_FLOUT & "],"
            mSQL = mSQL & "ID_FLOUT_SINAL =$[" & mID_FLOUT_SINAL & "],"
            mSQL = mSQL & "ID_FLOUT_A_P =$[" & mID_FLOUT_A_P & "],"
            mSQL = mSQL & "ID_NATUREZA_DESPESA =$[" & mID_NATUREZA_DESPESA & "],"
            mSQL = mSQL & "ID_NATUREZA_DESPESA_DENOM =$[" & mID_NATUREZA_DESPESA_DENOM & "],"
            mSQL = mSQL & "ID_DATA_EMISSAO =$[" & mID_DATA_EMISSAO & "],"
            mSQL = mSQL & "ID_PATR_AFETACAO_CODIGO =$[" & mID_PATR_AFETACAO_CODIGO & "],"
            mSQL = mSQL & "ID_DATA_VENCIMENTO =$[" & mID_DATA_VENCIMENTO & "],"
            mSQL = mSQL & "ID_INVOICE =$[" & mID_INVOICE & "],"
            mSQL = mSQL & "ID_STATUS_TITULO =$[" & mID_STATUS_TITULO & "],"
            mSQL = mSQL & "ID_VALOR_TOTAL_TITULO =$[" & mID_VALOR_TOTAL_TITULO & "],"
            mSQL = mSQL & "ID_TEXTO_ERRO =$[" & mID_TEXTO_ERRO & "],"
            mSQL = mSQL & "ID_DATA_SYSTEM =$[" & mID_DATA_SYSTEM & "],"
            mSQL = mSQL & "ID_ANEXO_SIM_NAO_DOC =$[" & mID_ANEXO_SIM_NAO_DOC & "],"
            mSQL = mSQL & "ID_SQPROCESSO =$[" & mID_SQPROCESSO & "],"
            mSQL = mSQL & "ID_SQREGISTRO =$[" & mID_SQREGISTRO & "]"

            mSQL = mSQL & " WHERE "

            mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO
            mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
            mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
            mSQL = mSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
            mSQL = mSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
            mSQL = mSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
            mSQL = mSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"
        End If

        If oSQL.CR_Traduz(mSQL, False) Then
            ' Runs the INSERT or UPDATE. mRetorno becomes 0 only when Execute returns without
            ' raising an error.
            mCnx.Execute(oSQL.CR_SQLGerado, , -1)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: Salva", 0)
            mRetorno = 2
            Exit Sub
        End If

        '----
        mRetorno = 0

LclSai:

        Exit Sub

LclErro:
        ' When CR_ExibeErros returns 4, VerifChavePrinc is called and its result ignored, and
        ' Resume re-runs the failing statement. This repeats for as long as the handler keeps
        ' returning 4. Any other return ends with mRetorno 2.
        If oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Salva", 0) = 4 Then
            Call VerifChavePrinc()
            Resume
        End If

        mRetorno = 2

        Resume LclSai

    End Sub

    ''' <summary>
    ''' Copies ID_STATUS_TITULO and a status description into the MOV_FINANCEIRO_DETALHE rows that
    ''' share the header's seven key columns. When no such rows exist it does nothing and still
    ''' reports mRetorno 0.
    ''' </summary>
    Public Sub SalvaStatusDetalhe(ByVal pDescrStatus As String)

        On Error GoTo LclErro

        Dim mSQL As String = ""
        ' No connection or database-class guard runs here. A Nothing connection surfaces as a
        ' runtime error in LclErro and gives mRetorno 2.
        Dim mDsetAux As ADODB.Recordset

        mSQL = "SELECT * FROM MOV_FINANCEIRO_DETALHE"

        mSQL = mSQL & " WHERE "

        mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO
        mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        mSQL = mSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
        mSQL = mSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        mSQL = mSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        mSQL = mSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"


        '----
        If oSQL.CR_Traduz(mSQL, False) Then
            mDsetAux = mCnx.Execute(oSQL.CR_SQLGerado)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: SalvaSalvaStatusDetalhe", 0)
            mRetorno = 2
            Exit Sub
        End If
        '----
        If mDsetAux.EOF Then
            mDsetAux.Close()
            mRetorno = 0
            Exit Sub
        End If
        ' The existence check is closed before the UPDATE, so only one recordset from this method
        ' is open at a time.
        mDsetAux.Close()

        mSQL = "UPDATE MOV_FINANCEIRO_DETALHE SET "
        mSQL = mSQL & "ID_STATUS_TITULO =$[" & mID_STATUS_TITULO & "],"
        ' Left keeps at most 50 characters: a 60-character description is cut to its first 50, and
        ' shorter text passes unchanged.
        mSQL = mSQL & "ID_STATUS_TITULO_DENOMINACAO =$[" & Left(pDescrStatus, 50) & "]"

        mSQL = mSQL & " WHERE "

        mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO

        mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"

        mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"

        mSQL = mSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"

        mSQL = mSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"

        mSQL = mSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"

        mSQL = mSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"

        If oSQL.CR_Traduz(mSQL, False) Then
            mCnx.Execute(oSQL.CR_SQLGerado, , -1)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: SalvaSalvaStatusDetalhe", 0)
            mRetorno = 2
            Exit Sub
        End If

        '----
        mRetorno = 0

LclSai:

        Exit Sub

LclErro:
        ' Any runtime error, including one from an unset connection, is reported and marks the
        ' call as failed.
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: SalvaSalvaStatusDetalhe", 0)

        mRetorno = 2

        Resume LclSai


    End Sub

    ''' <summary>
    ''' Copies every column of mDset's current row into its field by column name, turning DBNull
    ''' into "", and then sets mRetorno to 0. Every MontaSet method and LeProximo call it after
    ''' positioning the recordset. A missing column name raises an error into LclErro, and the
    ''' fields copied before that point keep their new values.
    ''' </summary>
    Private Sub sMoveDados()

10000:  On Error GoTo LclErro
10005:
10010:
10015:  If mDset Is Nothing Then
            '... Erro. Chave primária não encontrada
10020:      mRetorno = 1
10025:      Exit Sub
        End If

        '----
10035:  If mDset.EOF Then
            '... Erro. Chave primária não encontrada
10040:      mRetorno = 1
10045:      Exit Sub
        End If
10055:  If IsDBNull(mDset.Fields("ID_DATA_GERACAO").Value) Then
10060:      mID_DATA_GERACAO = ""
10065:
        Else
10070:      mID_DATA_GERACAO = mDset.Fields("ID_DATA_GERACAO").Value
10075:
        End If
10080:  If IsDBNull(mDset.Fields("ID_HORA_GERACAO").Value) Then
10085:      mID_HORA_GERACAO = ""
10090:
        Else
10095:      mID_HORA_GERACAO = mDset.Fields("ID_HORA_GERACAO").Value
10100:
        End If
10105:  If IsDBNull(mDset.Fields("ID_EMP_CODIGO_HUMANUS").Value) Then
10110:      mID_EMP_CODIGO_HUMANUS = ""
10115:
        Else
10120:      mID_EMP_CODIGO_HUMANUS = mDset.Fields("ID_EMP_CODIGO_HUMANUS").Value
10125:
        End If
10130:  If IsDBNull(mDset.Fields("ID_EMP_RAZAO_SOC_HUMANUS").Value) Then
10135:      mID_EMP_RAZAO_SOC_HUMANUS = ""
10140:
        Else
10145:      mID_EMP_RAZAO_SOC_HUMANUS = mDset.Fields("ID_EMP_RAZAO_SOC_HUMANUS").Value
10150:
        End If
10155:  If IsDBNull(mDset.Fields("ID_EMP_COD_FIN_CONTABIL").Value) Then
10160:      mID_EMP_COD_FIN_CONTABIL = ""
10165:
        Else
10170:      mID_EMP_COD_FIN_CONTABIL = mDset.Fields("ID_EMP_COD_FIN_CONTABIL").Value
10175:
        End If
10180:  If IsDBNull(mDset.Fields("ID_EMP_RAZAO_SOC_FIN_CONT").Value) Then
10185:      mID_EMP_RAZAO_SOC_FIN_CONT = ""
10190:
        Else
10195:      mID_EMP_RAZAO_SOC_FIN_CONT = mDset.Fields("ID_EMP_RAZAO_SOC_FIN_CONT").Value
10200:
        End If
10205:  If IsDBNull(mDset.Fields("ID_EMP_SUP_FIN_CONTABIL").Value) Then
10210:      mID_EMP_SUP_FIN_CONTABIL = ""
10215:
        Else
10220:      mID_EMP_SUP_FIN_CONTABIL = mDset.Fields("ID_EMP_SUP_FIN_CONTABIL").Value
10225:
        End If
10230:  If IsDBNull(mDset.Fields("ID_FILIAL_CODIGO_HUMANUS").Value) Then
10235:      mID_FILIAL_CODIGO_HUMANUS = ""
10240:
        Else
10245:      mID_FILIAL_CODIGO_HUMANUS = mDset.Fields("ID_FILIAL_CODIGO_HUMANUS").Value
10250:
        End If
10255:  If IsDBNull(mDset.Fields("ID_FILIAL_DENOMINACAO_HUMANUS").Value) Then
10260:      mID_FILIAL_DENOMINACAO_HUMANUS = ""
10265:
        Else
10270:      mID_FILIAL_DENOMINACAO_HUMANUS = mDset.Fields("ID_FILIAL_DENOMINACAO_HUMANUS").Value
10275:
        End If
10280:  If IsDBNull(mDset.Fields("ID_FILIAL_COD_FIN_CONTABIL").Value) Then
10285:      mID_FILIAL_COD_FIN_CONTABIL = ""
10290:
        Else
10295:      mID_FILIAL_COD_FIN_CONTABIL = mDset.Fields("ID_FILIAL_COD_FIN_CONTABIL").Value
10300:
        End If
10305:  If IsDBNull(mDset.Fields("ID_FILIAL_SUP_FIN_CONTABIL").Value) Then
10310:      mID_FILIAL_SUP_FIN_CONTABIL = ""
10315:
        Else
10320:      mID_FILIAL_SUP_FIN_CONTABIL = mDset.Fields("ID_FILIAL_SUP_FIN_CONTABIL").Value
10325:
        End If
10330:  If IsDBNull(mDset.Fields("ID_COMPETENCIA").Value) Then
10335:      mID_COMPETENCIA = ""
10340:
        Else
10345:      mID_COMPETENCIA = mDset.Fields("ID_COMPETENCIA").Value
10350:
        End If
10355:  If IsDBNull(mDset.Fields("ID_ESPECIE_PAGAMENTO").Value) Then
10360:      mID_ESPECIE_PAGAMENTO = ""
10365:
        Else
10370:      mID_ESPECIE_PAGAMENTO = mDset.Fields("ID_ESPECIE_PAGAMENTO").Value
10375:
        End If
10380:  If IsDBNull(mDset.Fields("ID_ESPECIE_PAGAMENTO_DENOM").Value) Then
10385:      mID_ESPECIE_PAGAMENTO_DENOM = ""
10390:
        Else
10395:      mID_ESPECIE_PAGAMENTO_DENOM = mDset.Fields("ID_ESPECIE_PAGAMENTO_DENOM").Value
10400:
        End If
10405:  If IsDBNull(mDset.Fields("ID_SIGLA_AREA").Value) Then
10410:      mID_SIGLA_AREA = ""
10415:
        Else
10420:      mID_SIGLA_AREA = mDset.Fields("ID_SIGLA_AREA").Value
10425:
        End If
10430:  If IsDBNull(mDset.Fields("ID_SIGLA_PAGAMENTO").Value) Then
10435:      mID_SIGLA_PAGAMENTO = ""
10440:
        Else
10445:      mID_SIGLA_PAGAMENTO = mDset.Fields("ID_SIGLA_PAGAMENTO").Value
10450:
        End If
10455:  If IsDBNull(mDset.Fields("ID_TITULO").Value) Then
10460:      mID_TITULO = ""
10465:
        Else
10470:      mID_TITULO = mDset.Fields("ID_TITULO").Value
10475:
        End If
10480:  If IsDBNull(mDset.Fields("ID_SERIE").Value) Then
10485:      mID_SERIE = ""
10490:
        Else
10495:      mID_SERIE = mDset.Fields("ID_SERIE").Value
10500:
        End If
10505:  If IsDBNull(mDset.Fields("ID_CALENDARIO").Value) Then
10510:      mID_CALENDARIO = ""
10515:
        Else
10520:      mID_CALENDARIO = mDset.Fields("ID_CALENDARIO").Value
10525:
        End If
10530:  If IsDBNull(mDset.Fields("ID_CALENDARIO_DENOMINACAO").Value) Then
10535:      mID_CALENDARIO_DENOMINACAO = ""
10540:
        Else
10545:      mID_CALENDARIO_DENOMINACAO = mDset.Fields("ID_CALENDARIO_DENOMINACAO").Value
10550:
        End If
10555:  If IsDBNull(mDset.Fields("ID_FLOUT").Value) Then
10560:      mID_FLOUT = ""
10565:
        Else
10570:      mID_FLOUT = mDset.Fields("ID_FLOUT").Value
10575:
        End If
10580:  If IsDBNull(mDset.Fields("ID_FLOUT_SINAL").Value) Then
10585:      mID_FLOUT_SINAL = ""
10590:
        Else
10595:      mID_FLOUT_SINAL = mDset.Fields("ID_FLOUT_SINAL").Value
10600:
        End If
10605:  If IsDBNull(mDset.Fields("ID_FLOUT_A_P").Value) Then
10610:      mID_FLOUT_A_P = ""
10615:
        Else
10620:      mID_FLOUT_A_P = mDset.Fields("ID_FLOUT_A_P").Value
10625:
        End If
10630:  If IsDBNull(mDset.Fields("ID_NATUREZA_DESPESA").Value) Then
10635:      mID_NATUREZA_DESPESA = ""
10640:
        Else
10645:      mID_NATUREZA_DESPESA = mDset.Fields("ID_NATUREZA_DESPESA").Value
10650:
        End If
10655:  If IsDBNull(mDset.Fields("ID_NATUREZA_DESPESA_DENOM").Value) Then
10660:      mID_NATUREZA_DESPESA_DENOM = ""
10665:
        Else
10670:      mID_NATUREZA_DESPESA_DENOM = mDset.Fields("ID_NATUREZA_DESPESA_DENOM").Value
10675:
        End If
10680:  If IsDBNull(mDset.Fields("ID_DATA_EMISSAO").Value) Then
10685:      mID_DATA_EMISSAO = ""
10690:
        Else
10695:      mID_DATA_EMISSAO = mDset.Fields("ID_DATA_EMISSAO").Value
10700:
        End If
10705:  If IsDBNull(mDset.Fields("ID_PATR_AFETACAO_CODIGO").Value) Then
10710:      mID_PATR_AFETACAO_CODIGO = ""
10715:
        Else
10720:      mID_PATR_AFETACAO_CODIGO = mDset.Fields("ID_PATR_AFETACAO_CODIGO").Value
10725:
        End If
10730:  If IsDBNull(mDset.Fields("ID_DATA_VENCIMENTO").Value) Then
10735:      mID_DATA_VENCIMENTO = ""
10740:
        Else
10745:      mID_DATA_VENCIMENTO = mDset.Fields("ID_DATA_VENCIMENTO").Value
10750:
        End If
10755:  If IsDBNull(mDset.Fields("ID_INVOICE").Value) Then
10760:      mID_INVOICE = ""
10765:
        Else
10770:      mID_INVOICE = mDset.Fields("ID_INVOICE").Value
10775:
        End If
10780:  If IsDBNull(mDset.Fields("ID_STATUS_TITULO").Value) Then
10785:      mID_STATUS_TITULO = ""
10790:
        Else
10795:      mID_STATUS_TITULO = mDset.Fields("ID_STATUS_TITULO").Value
10800:
        End If
10805:  If IsDBNull(mDset.Fields("ID_VALOR_TOTAL_TITULO").Value) Then
10810:      mID_VALOR_TOTAL_TITULO = ""
10815:
        Else
10820:      mID_VALOR_TOTAL_TITULO = mDset.Fields("ID_VALOR_TOTAL_TITULO").Value
10825:
        End If
10830:  If IsDBNull(mDset.Fields("ID_TEXTO_ERRO").Value) Then
10835:      mID_TEXTO_ERRO = ""
10840:
        Else
10845:      mID_TEXTO_ERRO = "" & mDset.Fields("ID_TEXTO_ERRO").Value
10850:
        End If
10855:  If IsDBNull(mDset.Fields("ID_DATA_SYSTEM").Value) Then
10860:      mID_DATA_SYSTEM = ""
10865:
        Else
10870:      mID_DATA_SYSTEM = mDset.Fields("ID_DATA_SYSTEM").Value
10875:
        End If
10880:  If IsDBNull(mDset.Fields("ID_ANEXO_SIM_NAO_DOC").Value) Then
10885:      mID_ANEXO_SIM_NAO_DOC = ""
10890:
        Else
10895:      mID_ANEXO_SIM_NAO_DOC = mDset.Fields("ID_ANEXO_SIM_NAO_DOC").Value
10900:
        End If
10905:  If IsDBNull(mDset.Fields("ID_SQPROCESSO").Value) Then
10910:      mID_SQPROCESSO = ""
10915:
        Else
10920:      mID_SQPROCESSO = mDset.Fields("ID_SQPROCESSO").Value
10925:
        End If
10930:  If IsDBNull(mDset.Fields("ID_SQREGISTRO").Value) Then
10935:      mID_SQREGISTRO = ""
10940:
        Else
10945:      mID_SQREGISTRO = mDset.Fields("ID_SQREGISTRO").Value
10950:
        End If

        '----
10955:  mRetorno = 0

        '----
10960:  Exit Sub

' Shows a message box with Erl(), the numeric label of the failing statement, and the error
' description. It then reports through oErr and sets mRetorno to 2, so a partly copied row is
' flagged as failed.
LclErro:
10970:  VBLibrary.VB6Methods.MsgBox6("PC 81 Lin.: " & Erl() & " Mens.:" & Err.Description, MsgBoxStyle.Information, "Aviso")
10975:  Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MoveDados", 0)

10980:  mRetorno = 2
10985:
    End Sub

    ''' <summary>
    ''' Deletes the header rows that match date, time, empresa, competência, payment type and title.
    ''' Filial is added only when mTotalSet is False. For example, after BDConexao is set without
    ''' resetting TotalSet, the delete removes that title from every filial. No BuscaChave call is
    ''' needed, and the key flags are not updated.
    ''' </summary>
    Public Sub Exclui()

        On Error GoTo LclErro

        Dim mSQL As String = ""

        '-----
        mSQL = "DELETE FROM MOV_FINANCEIRO_HEADER"

        mSQL = mSQL & " WHERE "

        mSQL = mSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO
        mSQL = mSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        mSQL = mSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"

        mSQL = mSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        mSQL = mSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        mSQL = mSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"

        ' mTotalSet is True by default once a connection is assigned, so this narrowing condition
        ' applies only after an explicit TotalSet = False.
        If Not mTotalSet Then
            mSQL = mSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
        End If


        '----

        If oSQL.CR_Traduz(mSQL, False) Then
            ' Run as a command. Matching zero rows still counts as success, so mRetorno becomes 0.
            mCnx.Execute(oSQL.CR_SQLGerado, , -1)
        Else
            Call oErr.CR_ExibeErros(1019, _
                                    oSQL.CR_MsgErro & vbCrLf _
                                    & oSQL.CR_SQLGerado, _
                                    16, _
                                    "Método: Exclui", 0)
            mRetorno = 2
            Exit Sub
        End If

        '----
        mRetorno = 0

        '----
        Exit Sub

LclErro:
        ' Reports the runtime error and marks the delete as failed.
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Exclui", 0)
        mRetorno = 2

    End Sub

    Public Sub LeProximo()

        ' Errors here are ignored and execution moves on to the next statement. A failed MoveNext
        ' is therefore judged only by the EOF test below, while sMoveDados still reports through
        ' its own handler.
        On Error Resume Next

        ' With no recordset opened by a MontaSet method, there is nothing to read, and this
        ' reports 1 just as the end of the set does.
        If mDset Is Nothing Then
            mRetorno = 1
            Exit Sub
        End If

        mDset.MoveNext()

        ' Passing the last row gives mRetorno 1. The fields keep the values of the last row that
        ' was loaded.
        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If

        ' Loads the new current row and sets mRetorno to 0, so a loop can continue while Retorno
        ' stays 0.
        Call sMoveDados()

    End Sub

    Private Sub Class_Initialize_VB6()
    End Sub

    Private Sub Class_Terminate_VB6()

        ' Lets the release continue when mDset is Nothing or already closed.
        On Error Resume Next

        mDset.Close()
        mDset = Nothing
        ' Only the reference is cleared; this class never closes the connection.
        mCnx = Nothing

    End Sub

    Public Sub New()

        MyBase.New()

        ' The initialization routine is empty, so construction only sets the field initializers,
        ' with mTipoBanco at -1 and all text fields at "".
        Class_Initialize_VB6()

    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' Cleanup runs whatever the value of disposing.
        Class_Terminate_VB6()

    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Closes the recordset through the disposing overload, then tells the garbage collector
        ' that finalization is no longer needed.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
