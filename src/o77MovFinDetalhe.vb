''' <summary>
''' Maps one row of MOV_FINANCEIRO_DETALHE onto private fields exposed as properties, and reads,
''' counts, sums, inserts, updates and deletes rows of that table through an ADODB connection. Every
''' database method builds SQL text from the current field values, writing dates after an @ marker
''' and text inside $[ ] markers. It passes that text through oSQL.CR_Traduz, runs only the
''' translated CR_SQLGerado, and reports problems through oErr.CR_ExibeErros. The MontaSet family
''' opens a recordset kept in mDset and copies its first row into the fields through sMoveDados;
''' LeProximo then advances it and reloads the same fields, with Retorno giving 0, 1 or 2. BDConexao
''' and BDClasse must be set before any query, Salva needs a BuscaChave on the same key first, and
''' assigning BDConexao switches TotalSet on until TotalSet = False is assigned afterwards.
''' </summary>
Friend Class o77MovFinDetalhe
    Implements IDisposable
    '************************************************************************
    '*  Gerenciamento dados da tabela  MOV_FINANCEIRO_DETALHE BD ZENTARIA2007
    '************************************************************************
    Const ctObj = "o77MovFinDetalhe"

    ''' <summary>
    ''' Written only by BuscaChave (and the constructor): True when a row matched all eight key
    ''' columns ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, ID_FILIAL_CODIGO_HUMANUS,
    ''' ID_COMPETENCIA, ID_ESPECIE_PAGAMENTO, ID_TITULO and ID_LINHA, False when none did. Salva
    ''' reads it to choose between INSERT and UPDATE and to refuse a mode that contradicts it. It is
    ''' not refreshed when key properties change or after a save, so it keeps describing the key as
    ''' it stood at the last lookup.
    ''' </summary>
    Private mChaveExiste As Boolean     ' Flag que indica que o registro
    ''' <summary>
    ''' True only after BuscaChave ran its query through to the EOF test; it stays False when that
    ''' method stops early on a missing connection, an unset database type, a translation failure or
    ''' a runtime error. Salva refuses to run while it is False (error 1024, Retorno 2). Salva
    ''' itself never clears it, so one successful lookup allows any number of later saves with
    ''' whatever key the fields then hold.
    ''' </summary>
    Private mBuscaChave As Boolean      ' Flag que indica que o método
    ''' <summary>
    ''' Connection handed in by the caller through BDConexao and used by every statement this class
    ''' runs. The MontaSet, Busca and Conta methods test it for Nothing first and report error 1002.
    ''' Teardown only drops this reference; Close is never called on the connection here, so its
    ''' lifetime stays with whoever created it.
    ''' </summary>
    Private mCnx As ADODB.Connection    ' Conexão para troca de dados
    ''' <summary>
    ''' Shared cursor: each MontaSet variant replaces it, sMoveDados reads its current row into the
    ''' fields, and LeProximo advances it. BuscaVlrConsolidadoGWFin, ContaSetExportacao, BuscaChave
    ''' and BuscaTipoFornecedor use their own local recordsets, so calling them between a MontaSet
    ''' and the following LeProximo calls does not move this cursor, although sMoveDados-loaded
    ''' fields and key fields are shared.
    ''' </summary>
    Private mDset As ADODB.Recordset    ' Retorno da busca
    ''' <summary>
    ''' Status read through Retorno: 0 means a row was loaded or a statement ran, 1 means no row
    ''' (empty result or end of the cursor), 2 means an error that has already been shown through
    ''' oErr. Each method writes it only on its own paths, so a value can be left over from an
    ''' earlier call; for example BuscaVlrConsolidadoGWFin does not write it when rows are found,
    ''' and BuscaChave never writes it.
    ''' </summary>
    Private mRetorno As Short           ' Retorno dos métodos

    ''' <summary>
    ''' When True, MontaSet and Exclui leave out the ID_FILIAL_CODIGO_HUMANUS and ID_LINHA
    ''' conditions, so they cover every branch and line of the title. It starts False, but assigning
    ''' BDConexao sets it True, so a caller that wants single-row behaviour must assign TotalSet =
    ''' False after assigning the connection, not before.
    ''' </summary>
    Private mTotalSet As Boolean
    ''' <summary>
    ''' Chooses the ORDER BY of MontaSetExportacao only; values 0 to 4 each map to a column list
    ''' there, and any other value sends the SELECT without an ORDER BY. It is not set in the
    ''' constructor, so it starts at 0.
    ''' </summary>
    Private mOrdemSet As Short          ' Ordem de recupereção dos dados
    ''' <summary>
    ''' The constructor stores -1 to mean no database type was chosen; the MontaSet, Busca and Conta
    ''' methods stop with error 1020 while it is still -1. Apart from that sentinel test this class
    ''' never reads the value, so any other number passes the check.
    ''' </summary>
    Private mTipoBanco As Short         '1=Access, 2=SQLServer, 3=ORACLE

    ''' <summary>
    ''' Declared without a type, so it holds whatever was last assigned: the recordset value in
    ''' sMoveDados, or whatever the caller put in ID_DATA_GERACAO. Every WHERE clause concatenates
    ''' it directly after the @ marker, so its string form decides the date text handed to
    ''' CR_Traduz. Unlike the String fields it is not initialised in the constructor.
    ''' </summary>
    Dim mID_DATA_GERACAO            'DATE NOT NULL,
    Dim mID_HORA_GERACAO As String            'VARCHAR ( 10 ) NOT NULL,
    Dim mID_EMP_CODIGO_HUMANUS As String      'VARCHAR ( 15 ) NOT NULL,
    Dim mID_EMP_RAZAO_SOC_HUMANUS As String   'VARCHAR ( 255 ),
    Dim mID_EMP_COD_FIN_CONTABIL As String    'VARCHAR ( 20 ),
    Dim mID_EMP_RAZAO_SOC_FIN_CONT As String  'VARCHAR ( 255 ),
    Dim mID_EMP_SUP_FIN_CONTABIL As String    'VARCHAR ( 20 ),
    Dim mID_FILIAL_CODIGO_HUMANUS As String   'VARCHAR ( 15 ) NOT NULL,
    Dim mID_FILIAL_DENOMINACAO_HUMANUS As String  'VARCHAR ( 255 ),
    Dim mID_FILIAL_COD_FIN_CONTABIL As String 'VARCHAR ( 20 ),
    Dim mID_FILIAL_SUP_FIN_CONTABIL As String 'VARCHAR ( 20 ),
    Dim mID_COMPETENCIA As String             'VARCHAR ( 20 ) NOT NULL,
    Dim mID_ESPECIE_PAGAMENTO As String       'VARCHAR ( 100 ) NOT NULL,
    Dim mID_ESPECIE_PAGAMENTO_DENOM As String 'VARCHAR ( 255 ),
    Dim mID_SIGLA_AREA As String              'VARCHAR ( 100 ),
    Dim mID_SIGLA_PAGAMENTO As String         'VARCHAR ( 100 ),
    Dim mID_TITULO As String                  'VARCHAR ( 100 ) NOT NULL,
    Dim mID_SERIE As String                   'VARCHAR ( 100 ),
    Dim mID_CALENDARIO As String              'VARCHAR ( 100 ),
    Dim mID_CALENDARIO_DENOMINACAO As String  'VARCHAR ( 255 ),
    Dim mID_FLOUT As String                   'VARCHAR ( 30 ),
    Dim mID_FLOUT_SINAL As String             'VARCHAR ( 5 ),
    Dim mID_FLOUT_A_P As String               'VARCHAR ( 5 ),
    Dim mID_NATUREZA_DESPESA As String        'VARCHAR ( 100 ),
    Dim mID_NATUREZA_DESPESA_DENOM As String  'VARCHAR ( 255 ),
    Dim mID_DATA_EMISSAO As String            'VARCHAR ( 20),
    Dim mID_DATA_VENCIMENTO As String         'VARCHAR ( 20),
    Dim mID_INVOICE As String                 'VARCHAR ( 50 ),
    Dim mID_STATUS_TITULO As String           'VARCHAR ( 50 ),
    Dim mID_STATUS_TITULO_DENOMINACAO As String 'VARCHAR ( 255 ),
    Dim mID_LINHA As String                   'VARCHAR ( 20 ) NOT NULL,
    Dim mID_TIPO_FORNECEDOR As String         'VARCHAR ( 50 ),
    Dim mID_FORNECEDOR_CODIGO As String       'VARCHAR ( 50 ),
    Dim mID_TIPO_PESSOA_COLABORADOR As String 'VARCHAR ( 50 ),
    Dim mID_MATRICULA_COLABORADOR As String   'VARCHAR ( 255 ),
    Dim mID_CPF_COLABORADOR As String         'VARCHAR ( 15 ),
    Dim mID_SITUACAO_COLABORADOR As String    'VARCHAR ( 50 ),
    Dim mID_SIT_COLAB_DENOMINACAO As String   'VARCHAR ( 255 ),
    Dim mID_RAZAO_SOCIAL_FORNECEDOR As String 'VARCHAR ( 255 ),
    Dim mID_NATUREZA_LANCAMENTO As String     'VARCHAR ( 255 ),
    Dim mID_CONTA_CONTABIL As String          'VARCHAR ( 50 ),
    Dim mID_CLASSE_FINANCEIRA_CODIGO As String    'VARCHAR ( 50 ),
    Dim mID_CENTRO_CUSTO_CODIGO As String         'VARCHAR ( 50 ),
    Dim mID_CENTRO_CUSTO_DENOMINACAO As String    'VARCHAR ( 255 ),
    Dim mID_PATR_AFETACAO_CODIGO As String        'VARCHAR ( 50 ),
    Dim mID_MAOOBRA_CODIGO As String              'VARCHAR ( 50 ),
    Dim mID_MAOOBRA_DENOMINACAO As String         'VARCHAR ( 255 ),
    Dim mID_TIME_CODIGO As String                 'VARCHAR ( 50 ),
    Dim mID_TIME_DENOMINACAO As String            'VARCHAR ( 255 ),
    Dim mID_PROJETO_CODIGO As String              'VARCHAR ( 50 ),
    Dim mID_PROJETO_DENOMINACAO As String         'VARCHAR ( 255 ),
    Dim mID_PROJETO_ATIVIDADE_CODIGO As String    'VARCHAR ( 50 ),
    Dim mID_PROJETO_ATIVIDADE_DENOM As String     'VARCHAR ( 255 ),
    ''' <summary>
    ''' The amount is kept as text here; sMoveDados stores the column value through VB's implicit
    ''' conversion to String, and Salva writes it back inside $[ ] like any other text column.
    ''' BuscaVlrConsolidadoGWFin does not use this field; it adds up the column values straight from
    ''' its own recordset.
    ''' </summary>
    Dim mID_VALOR As String                       'NUMBER ( 15, 2),
    Dim mID_MOEDA As String                       'VARCHAR ( 10 ),
    Dim mID_APROVADOR_CODIGO As String            'VARCHAR ( 50 ),
    Dim mID_APROVADOR_DENOMINACAO As String       'VARCHAR ( 255 ),
    Dim mID_APROVADOR_EMAIL As String             'VARCHAR ( 255 ),
    Dim mID_USR_HUMANUS_GERADOR As String             'VARCHAR ( 50 ),
    Dim mID_USR_HUMANUS_GERADOR_DENOM As String       'VARCHAR ( 255 ),
    Dim mID_USR_HUMANUS_GERADOR_EMAIL As String       'VARCHAR ( 255 ),
    Dim mID_TEXTO_ERRO As String                      'VARCHAR  ( 255 ),
    ''' <summary>
    ''' Declared as String and written with the $[ ] text marker in both INSERT and UPDATE, whereas
    ''' ID_DATA_GERACAO goes through the @ marker; whatever text the caller assigns is what reaches
    ''' CR_Traduz.
    ''' </summary>
    Dim mID_DATA_SYSTEM As String                     'DATE NOT NULL,

    ''' <summary>
    ''' Read only by MontaSetExpMrcAX and MontaSetExpZALROTRO: 0 selects the ordering without due
    ''' date, and any other value inserts ID_DATA_VENCIMENTO before ID_CENTRO_CUSTO_CODIGO. It is
    ''' not set in the constructor, so it starts at 0.
    ''' </summary>
    Dim mID_ORDER_DTVENC As Short           ' Ordem de recupereção dos dados EXP ZALROTRO  Obrigatório na geração do set
    ''' <summary>
    ''' Also read only by MontaSetExpMrcAX and MontaSetExpZALROTRO: exactly 1 adds the
    ''' ID_ESPECIE_PAGAMENTO condition, and any other value leaves payment kind unfiltered. It
    ''' starts at 0, so that filter is off until the caller sets it.
    ''' </summary>
    Dim mID_UTL_ESPECIE As Short            'Obrigatório na geração do set

    ''' <summary>
    ''' Written in INSERT between ID_CONTA_CONTABIL and ID_CLASSE_FINANCEIRA_CODIGO in both the
    ''' column list and the value list; the two lists are matched by position, so moving it in one
    ''' list without the other shifts every later value into the wrong column.
    ''' </summary>
    Dim mID_HISTORICO_CONTABIL As String              'VARCHAR ( 255 )

    '------------------------------------------------------

    Property ID_UTL_ESPECIE() 'ZALROTRO  Obrigatório na geração do set
        Get
            ID_UTL_ESPECIE = mID_UTL_ESPECIE
        End Get
        Set(ByVal nVlr)
            ' The property is untyped but the field is Short, so the assignment converts the value
            ' to Short; a value that cannot be converted raises the conversion error in the
            ' caller, not inside a query method.
            mID_UTL_ESPECIE = nVlr
        End Set
    End Property

    ''' <summary>
    ''' Same untyped-over-Short pattern as ID_UTL_ESPECIE; any value that converts to a nonzero
    ''' Short switches on due-date ordering, for example True converts to -1 and so counts as
    ''' nonzero.
    ''' </summary>
    Property ID_ORDER_DTVENC() 'ZALROTRO  Obrigatório na geração do set
        Get
            ID_ORDER_DTVENC = mID_ORDER_DTVENC
        End Get
        Set(ByVal nVlr)
            mID_ORDER_DTVENC = nVlr
        End Set
    End Property

    ''' <summary>
    ''' Untyped like its field, so no conversion happens here; a Date assigned through it reaches
    ''' SQL through VB's string conversion when the query text is concatenated, and a String is used
    ''' exactly as written after the @ marker.
    ''' </summary>
    Property ID_DATA_GERACAO()
        Get
            ID_DATA_GERACAO = mID_DATA_GERACAO
        End Get
        Set(ByVal nVlr)
            mID_DATA_GERACAO = nVlr
        End Set
    End Property
    '------------------------------------------------------

    Property ID_HORA_GERACAO() As String
        Get
            ' ID_HORA_GERACAO, ID_DATA_GERACAO, ID_EMP_CODIGO_HUMANUS and ID_COMPETENCIA appear in
            ' the WHERE clause of every query and every UPDATE or DELETE in this class, so these
            ' four must be set before any database call; none of them is skipped when empty.
            ID_HORA_GERACAO = mID_HORA_GERACAO
        End Get
        Set(ByVal nVlr As String)
            mID_HORA_GERACAO = nVlr
        End Set
    End Property

    '------------------------------------------------------

    Property ID_EMP_CODIGO_HUMANUS() As String
        Get
            ' Part of the key used by every query; an empty value is still sent as an empty $[ ]
            ' comparison rather than being left out, unlike the optional filters on
            ' ID_TIPO_FORNECEDOR or ID_MAOOBRA_CODIGO.
            ID_EMP_CODIGO_HUMANUS = mID_EMP_CODIGO_HUMANUS
        End Get
        Set(ByVal nVlr As String)
            mID_EMP_CODIGO_HUMANUS = nVlr
        End Set
    End Property
    '------------------------------------------------------

    Property ID_EMP_RAZAO_SOC_HUMANUS() As String
        Get
            ID_EMP_RAZAO_SOC_HUMANUS = mID_EMP_RAZAO_SOC_HUMANUS
        End Get
        Set(ByVal nVlr As String)
            mID_EMP_RAZAO_SOC_HUMANUS = nVlr
        End Set
    End Property
    '------------------------------------------------------

    Property ID_EMP_COD_FIN_CONTABIL() As String
        Get
            ID_EMP_COD_FIN_CONTABIL = mID_EMP_COD_FIN_CONTABIL
        End Get
        Set(ByVal nVlr As String)
            mID_EMP_COD_FIN_CONTABIL = nVlr
        End Set
    End Property
    '------------------------------------------------------

    Property ID_EMP_RAZAO_SOC_FIN_CONT() As String
        Get
            ID_EMP_RAZAO_SOC_FIN_CONT = mID_EMP_RAZAO_SOC_FIN_CONT
        End Get
        Set(ByVal nVlr As String)
            mID_EMP_RAZAO_SOC_FIN_CONT = nVlr
        End Set
    End Property

    '------------------------------------------------------
    Property ID_EMP_SUP_FIN_CONTABIL() As String
        Get
            ID_EMP_SUP_FIN_CONTABIL = mID_EMP_SUP_FIN_CONTABIL
        End Get
        Set(ByVal nVlr As String)
            mID_EMP_SUP_FIN_CONTABIL = nVlr
        End Set
    End Property

    '------------------------------------------------------
    Property ID_FILIAL_CODIGO_HUMANUS() As String
        Get
            ' Key column whose filter varies: MontaSet and Exclui drop it while TotalSet is True;
            ' MontaSetExpMrcAX, MontaSetExpZALROTRO, ContaSetExportacao and MontaSetExportacao
            ' never filter on it; MontaSetExpMega, MontaSetExclusivoGWFin,
            ' BuscaVlrConsolidadoGWFin, BuscaChave, BuscaTipoFornecedor and the UPDATE always do.
            ID_FILIAL_CODIGO_HUMANUS = mID_FILIAL_CODIGO_HUMANUS
        End Get
        Set(ByVal nVlr As String)
            mID_FILIAL_CODIGO_HUMANUS = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_FILIAL_DENOMINACAO_HUMANUS() As String
        Get
            ID_FILIAL_DENOMINACAO_HUMANUS = mID_FILIAL_DENOMINACAO_HUMANUS
        End Get
        Set(ByVal nVlr As String)
            mID_FILIAL_DENOMINACAO_HUMANUS = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_FILIAL_COD_FIN_CONTABIL() As String
        Get
            ID_FILIAL_COD_FIN_CONTABIL = mID_FILIAL_COD_FIN_CONTABIL
        End Get
        Set(ByVal nVlr As String)
            mID_FILIAL_COD_FIN_CONTABIL = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_FILIAL_SUP_FIN_CONTABIL() As String
        Get
            ID_FILIAL_SUP_FIN_CONTABIL = mID_FILIAL_SUP_FIN_CONTABIL
        End Get
        Set(ByVal nVlr As String)
            mID_FILIAL_SUP_FIN_CONTABIL = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_COMPETENCIA() As String
        Get
            ID_COMPETENCIA = mID_COMPETENCIA
        End Get
        Set(ByVal nVlr As String)
            mID_COMPETENCIA = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_ESPECIE_PAGAMENTO() As String
        Get
            ' Filtered in MontaSet, MontaSetExpMega, BuscaChave, BuscaTipoFornecedor, the UPDATE
            ' and Exclui; filtered in MontaSetExpMrcAX and MontaSetExpZALROTRO only when
            ' ID_UTL_ESPECIE is 1; never filtered in MontaSetExclusivoGWFin,
            ' BuscaVlrConsolidadoGWFin or the two export methods, where it can still appear as a
            ' sort column.
            ID_ESPECIE_PAGAMENTO = mID_ESPECIE_PAGAMENTO
        End Get
        Set(ByVal nVlr As String)
            mID_ESPECIE_PAGAMENTO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_ESPECIE_PAGAMENTO_DENOM() As String
        Get
            ID_ESPECIE_PAGAMENTO_DENOM = mID_ESPECIE_PAGAMENTO_DENOM
        End Get
        Set(ByVal nVlr As String)
            mID_ESPECIE_PAGAMENTO_DENOM = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_SIGLA_AREA() As String
        Get
            ID_SIGLA_AREA = mID_SIGLA_AREA
        End Get
        Set(ByVal nVlr As String)
            mID_SIGLA_AREA = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_SIGLA_PAGAMENTO() As String
        Get
            ID_SIGLA_PAGAMENTO = mID_SIGLA_PAGAMENTO
        End Get
        Set(ByVal nVlr As String)
            mID_SIGLA_PAGAMENTO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_TITULO() As String
        Get
            ' Compared with = in most queries; MontaSetExpMrcAX, MontaSetExclusivoGWFin,
            ' ContaSetExportacao and MontaSetExportacao instead accept a caller-built list through
            ' pLista, and MontaSetExpZALROTRO applies both. The UPDATE writes it in SET, but
            ' because the WHERE also requires the same value, Salva leaves the stored title
            ' unchanged.
            ID_TITULO = mID_TITULO
        End Get
        Set(ByVal nVlr As String)
            mID_TITULO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_SERIE() As String
        Get
            ID_SERIE = mID_SERIE
        End Get
        Set(ByVal nVlr As String)
            mID_SERIE = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_CALENDARIO() As String
        Get
            ID_CALENDARIO = mID_CALENDARIO
        End Get
        Set(ByVal nVlr As String)
            mID_CALENDARIO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_CALENDARIO_DENOMINACAO() As String
        Get
            ID_CALENDARIO_DENOMINACAO = mID_CALENDARIO_DENOMINACAO
        End Get
        Set(ByVal nVlr As String)
            mID_CALENDARIO_DENOMINACAO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_FLOUT() As String
        Get
            ID_FLOUT = mID_FLOUT
        End Get
        Set(ByVal nVlr As String)
            mID_FLOUT = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_FLOUT_SINAL() As String
        Get
            ID_FLOUT_SINAL = mID_FLOUT_SINAL
        End Get
        Set(ByVal nVlr As String)
            mID_FLOUT_SINAL = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_FLOUT_A_P() As String
        Get
            ID_FLOUT_A_P = mID_FLOUT_A_P
        End Get
        Set(ByVal nVlr As String)
            mID_FLOUT_A_P = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_NATUREZA_DESPESA() As String
        Get
            ID_NATUREZA_DESPESA = mID_NATUREZA_DESPESA
        End Get
        Set(ByVal nVlr As String)
            mID_NATUREZA_DESPESA = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_NATUREZA_DESPESA_DENOM() As String
        Get
            ID_NATUREZA_DESPESA_DENOM = mID_NATUREZA_DESPESA_DENOM
        End Get
        Set(ByVal nVlr As String)
            mID_NATUREZA_DESPESA_DENOM = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_DATA_EMISSAO() As String
        Get
            ID_DATA_EMISSAO = mID_DATA_EMISSAO
        End Get
        Set(ByVal nVlr As String)
            mID_DATA_EMISSAO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_DATA_VENCIMENTO() As String
        Get
            ' Held as String; it becomes a sort column in MontaSetExpMrcAX and MontaSetExpZALROTRO
            ' when ID_ORDER_DTVENC is nonzero, and Salva writes it inside $[ ] like the other text
            ' columns.
            ID_DATA_VENCIMENTO = mID_DATA_VENCIMENTO
        End Get
        Set(ByVal nVlr As String)
            mID_DATA_VENCIMENTO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_INVOICE() As String
        Get
            ID_INVOICE = mID_INVOICE
        End Get
        Set(ByVal nVlr As String)
            mID_INVOICE = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_STATUS_TITULO() As String
        Get
            ID_STATUS_TITULO = mID_STATUS_TITULO
        End Get
        Set(ByVal nVlr As String)
            mID_STATUS_TITULO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_STATUS_TITULO_DENOMINACAO() As String
        Get
            ID_STATUS_TITULO_DENOMINACAO = mID_STATUS_TITULO_DENOMINACAO
        End Get
        Set(ByVal nVlr As String)
            mID_STATUS_TITULO_DENOMINACAO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_LINHA() As String
        Get
            ' Last of the eight key columns; BuscaChave, BuscaTipoFornecedor and the UPDATE always
            ' include it to isolate one row, while MontaSet and Exclui include it only while
            ' TotalSet is False.
            ID_LINHA = mID_LINHA
        End Get
        Set(ByVal nVlr As String)
            mID_LINHA = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_TIPO_FORNECEDOR() As String
        Get
            ' Optional filter in ContaSetExportacao and MontaSetExportacao, applied only when it
            ' is non-blank after Trim, and a sort column in MontaSetExportacao modes 3 and 4.
            ' sMoveDados overwrites it with each loaded row, so after any MontaSet the next export
            ' filters by the last row's supplier type unless the caller resets it.
            ID_TIPO_FORNECEDOR = mID_TIPO_FORNECEDOR
        End Get
        Set(ByVal nVlr As String)
            mID_TIPO_FORNECEDOR = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_FORNECEDOR_CODIGO() As String
        Get
            ID_FORNECEDOR_CODIGO = mID_FORNECEDOR_CODIGO
        End Get
        Set(ByVal nVlr As String)
            mID_FORNECEDOR_CODIGO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_TIPO_PESSOA_COLABORADOR() As String
        Get
            ID_TIPO_PESSOA_COLABORADOR = mID_TIPO_PESSOA_COLABORADOR
        End Get
        Set(ByVal nVlr As String)
            mID_TIPO_PESSOA_COLABORADOR = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_MATRICULA_COLABORADOR() As String
        Get
            ID_MATRICULA_COLABORADOR = mID_MATRICULA_COLABORADOR
        End Get
        Set(ByVal nVlr As String)
            mID_MATRICULA_COLABORADOR = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_CPF_COLABORADOR() As String
        Get
            ID_CPF_COLABORADOR = mID_CPF_COLABORADOR
        End Get
        Set(ByVal nVlr As String)
            mID_CPF_COLABORADOR = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_SITUACAO_COLABORADOR() As String
        Get
            ID_SITUACAO_COLABORADOR = mID_SITUACAO_COLABORADOR
        End Get
        Set(ByVal nVlr As String)
            mID_SITUACAO_COLABORADOR = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_SIT_COLAB_DENOMINACAO() As String
        Get
            ID_SIT_COLAB_DENOMINACAO = mID_SIT_COLAB_DENOMINACAO
        End Get
        Set(ByVal nVlr As String)
            mID_SIT_COLAB_DENOMINACAO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_RAZAO_SOCIAL_FORNECEDOR() As String
        Get
            ID_RAZAO_SOCIAL_FORNECEDOR = mID_RAZAO_SOCIAL_FORNECEDOR
        End Get
        Set(ByVal nVlr As String)
            mID_RAZAO_SOCIAL_FORNECEDOR = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_NATUREZA_LANCAMENTO() As String
        Get
            ID_NATUREZA_LANCAMENTO = mID_NATUREZA_LANCAMENTO
        End Get
        Set(ByVal nVlr As String)
            mID_NATUREZA_LANCAMENTO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_CONTA_CONTABIL() As String
        Get
            ID_CONTA_CONTABIL = mID_CONTA_CONTABIL
        End Get
        Set(ByVal nVlr As String)
            mID_CONTA_CONTABIL = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_CLASSE_FINANCEIRA_CODIGO() As String
        Get
            ID_CLASSE_FINANCEIRA_CODIGO = mID_CLASSE_FINANCEIRA_CODIGO
        End Get
        Set(ByVal nVlr As String)
            mID_CLASSE_FINANCEIRA_CODIGO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_CENTRO_CUSTO_CODIGO() As String
        Get
            ID_CENTRO_CUSTO_CODIGO = mID_CENTRO_CUSTO_CODIGO
        End Get
        Set(ByVal nVlr As String)
            mID_CENTRO_CUSTO_CODIGO = nVlr
        End Set
    End Property

    Property ID_HISTORICO_CONTABIL() As String
        Get
            ID_HISTORICO_CONTABIL = mID_HISTORICO_CONTABIL
        End Get
        Set(ByVal nVlr As String)
            mID_HISTORICO_CONTABIL = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_CENTRO_CUSTO_DENOMINACAO() As String
        Get
            ID_CENTRO_CUSTO_DENOMINACAO = mID_CENTRO_CUSTO_DENOMINACAO
        End Get
        Set(ByVal nVlr As String)
            mID_CENTRO_CUSTO_DENOMINACAO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_PATR_AFETACAO_CODIGO() As String
        Get
            ID_PATR_AFETACAO_CODIGO = mID_PATR_AFETACAO_CODIGO
        End Get
        Set(ByVal nVlr As String)
            mID_PATR_AFETACAO_CODIGO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_MAOOBRA_CODIGO() As String
        Get
            ' In BuscaVlrConsolidadoGWFin a value other than exactly "" narrows the sum to this
            ' labour code; the test does not trim, so a value of spaces still adds the condition.
            ' It is also a sort column in MontaSetExpMega and MontaSetExclusivoGWFin.
            ID_MAOOBRA_CODIGO = mID_MAOOBRA_CODIGO
        End Get
        Set(ByVal nVlr As String)
            mID_MAOOBRA_CODIGO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_MAOOBRA_DENOMINACAO() As String
        Get
            ID_MAOOBRA_DENOMINACAO = mID_MAOOBRA_DENOMINACAO
        End Get
        Set(ByVal nVlr As String)
            mID_MAOOBRA_DENOMINACAO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_TIME_CODIGO() As String
        Get
            ID_TIME_CODIGO = mID_TIME_CODIGO
        End Get
        Set(ByVal nVlr As String)
            mID_TIME_CODIGO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_TIME_DENOMINACAO() As String
        Get
            ID_TIME_DENOMINACAO = mID_TIME_DENOMINACAO
        End Get
        Set(ByVal nVlr As String)
            mID_TIME_DENOMINACAO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_PROJETO_CODIGO() As String
        Get
            ID_PROJETO_CODIGO = mID_PROJETO_CODIGO
        End Get
        Set(ByVal nVlr As String)
            mID_PROJETO_CODIGO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_PROJETO_DENOMINACAO() As String
        Get
            ID_PROJETO_DENOMINACAO = mID_PROJETO_DENOMINACAO
        End Get
        Set(ByVal nVlr As String)
            mID_PROJETO_DENOMINACAO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_PROJETO_ATIVIDADE_CODIGO() As String
        Get
            ID_PROJETO_ATIVIDADE_CODIGO = mID_PROJETO_ATIVIDADE_CODIGO
        End Get
        Set(ByVal nVlr As String)
            mID_PROJETO_ATIVIDADE_CODIGO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_PROJETO_ATIVIDADE_DENOM() As String
        Get
            ID_PROJETO_ATIVIDADE_DENOM = mID_PROJETO_ATIVIDADE_DENOM
        End Get
        Set(ByVal nVlr As String)
            mID_PROJETO_ATIVIDADE_DENOM = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_VALOR() As String
        Get
            ' Text form of the amount; see the field for how it is loaded and written back.
            ID_VALOR = mID_VALOR
        End Get
        Set(ByVal nVlr As String)
            mID_VALOR = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_MOEDA() As String
        Get
            ID_MOEDA = mID_MOEDA
        End Get
        Set(ByVal nVlr As String)
            mID_MOEDA = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_APROVADOR_CODIGO() As String
        Get
            ID_APROVADOR_CODIGO = mID_APROVADOR_CODIGO
        End Get
        Set(ByVal nVlr As String)
            mID_APROVADOR_CODIGO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_APROVADOR_DENOMINACAO() As String
        Get
            ID_APROVADOR_DENOMINACAO = mID_APROVADOR_DENOMINACAO
        End Get
        Set(ByVal nVlr As String)
            mID_APROVADOR_DENOMINACAO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_APROVADOR_EMAIL() As String
        Get
            ID_APROVADOR_EMAIL = mID_APROVADOR_EMAIL
        End Get
        Set(ByVal nVlr As String)
            mID_APROVADOR_EMAIL = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_USR_HUMANUS_GERADOR() As String
        Get
            ID_USR_HUMANUS_GERADOR = mID_USR_HUMANUS_GERADOR
        End Get
        Set(ByVal nVlr As String)
            mID_USR_HUMANUS_GERADOR = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_USR_HUMANUS_GERADOR_DENOM() As String
        Get
            ID_USR_HUMANUS_GERADOR_DENOM = mID_USR_HUMANUS_GERADOR_DENOM
        End Get
        Set(ByVal nVlr As String)
            mID_USR_HUMANUS_GERADOR_DENOM = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_USR_HUMANUS_GERADOR_EMAIL() As String
        Get
            ID_USR_HUMANUS_GERADOR_EMAIL = mID_USR_HUMANUS_GERADOR_EMAIL
        End Get
        Set(ByVal nVlr As String)
            mID_USR_HUMANUS_GERADOR_EMAIL = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_TEXTO_ERRO() As String
        Get
            ' sMoveDados fills this one with "" & Value rather than a plain assignment, so the
            ' column value is turned into text by concatenation.
            ID_TEXTO_ERRO = mID_TEXTO_ERRO
        End Get
        Set(ByVal nVlr As String)
            mID_TEXTO_ERRO = nVlr
        End Set
    End Property
    '------------------------------------------------------
    Property ID_DATA_SYSTEM() As String
        Get
            ID_DATA_SYSTEM = mID_DATA_SYSTEM
        End Get
        Set(ByVal nVlr As String)
            mID_DATA_SYSTEM = nVlr
        End Set
    End Property
    '------------------------------------------------------

    Property BDConexao() As ADODB.Connection
        Get
            ' Returns the same connection object that was assigned, not a copy, so closing it
            ' through this property affects every later call of this class.
            BDConexao = mCnx
        End Get

        Set(ByVal nVlr As ADODB.Connection)
            mCnx = nVlr                   ' Carrega o objeto passado
            ' Assigning a connection also switches TotalSet on, which widens MontaSet and Exclui
            ' to every branch and line; any TotalSet = False must come after this assignment or it
            ' is overwritten.
            mTotalSet = True
        End Set
    End Property
    Public ReadOnly Property Retorno() As Short
        Get
            ' 0, 1 or 2 as kept by mRetorno; read it after each call, because the properties keep
            ' their old values when a method stops with 1 or 2.
            Retorno = mRetorno
        End Get
    End Property
    WriteOnly Property TotalSet() As Boolean
        Set(ByVal nVlr As Boolean)
            ' Only path besides BDConexao that changes mTotalSet; it must be assigned after
            ' BDConexao, since that setter forces True.
            mTotalSet = nVlr
        End Set
    End Property
    WriteOnly Property BDClasse() As Short
        Set(ByVal nVlr As Short)
            ' Any value except -1 lets the query methods past their database-type check; the value
            ' is not used otherwise in this class.
            mTipoBanco = nVlr
        End Set
    End Property

    WriteOnly Property OrdemSet() As Short
        Set(ByVal nVlr As Short)
            ' Read only by MontaSetExportacao when it builds its ORDER BY; see mOrdemSet for the
            ' accepted values.
            mOrdemSet = nVlr
        End Set
    End Property

    Public Sub MontaSet()
        ' Any runtime error raised in this method, such as one from Execute or from reading EOF,
        ' jumps to Erro_Monta, which reports it and sets Retorno to 2; errors inside sMoveDados
        ' are handled by its own handler and do not reach this one.
        On Error GoTo Erro_Monta

        Dim cSQL As String

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Descarrega objeto de comunicação com banco
        ' para forçar o fechamento do objeto
        Call sFechaDset()
        ' The previous recordset is closed through sFechaDset before its reference is dropped, so
        ' an earlier cursor is not left open when this query starts; after this point LeProximo
        ' can only walk the new result.
        mDset = Nothing

        ' Limpa buffer de resultado
        mDset = New ADODB.Recordset

        ' Define select
        cSQL = "SELECT * FROM MOV_FINANCEIRO_DETALHE"

        cSQL = cSQL & " WHERE "
        ' The date follows the @ marker and each text value sits inside $[ ]; CR_Traduz receives
        ' these markers as written and produces the final statement for the active database.
        cSQL = cSQL & " ID_DATA_GERACAO = @" & Me.mID_DATA_GERACAO
        cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        cSQL = cSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        cSQL = cSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"

        ' Branch and line are the two key columns left out when TotalSet is True; the other six
        ' key columns are always applied here.
        If mTotalSet = False Then
            cSQL = cSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
            cSQL = cSQL & " AND ID_LINHA =$[" & mID_LINHA & "]"
        End If
        ' Sort on the full key so that LeProximo walks rows in key order, ending with ID_LINHA
        ' ascending.
        cSQL = cSQL & " ORDER BY ID_DATA_GERACAO, ID_HORA_GERACAO, ID_EMP_CODIGO_HUMANUS, "
        cSQL = cSQL & " ID_FILIAL_CODIGO_HUMANUS, ID_COMPETENCIA,ID_ESPECIE_PAGAMENTO,ID_TITULO, ID_LINHA ASC"

        'Traduz select para o banco de dados ativo
        With oSQL
            ' Only a True result from CR_Traduz lets the translated CR_SQLGerado run; on False the
            ' translator message and generated text are shown with code 1019, Retorno becomes 2
            ' and mDset stays as the empty Recordset created above, so a later LeProximo sees no
            ' rows to load.
            If .CR_Traduz(cSQL, False) Then
                mDset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        ' On an empty result Retorno becomes 1 and no field is touched, so the properties still
        ' hold the caller's key values or the previous row; callers must test Retorno before
        ' reading them.
        If mDset.EOF Then
            mRetorno = 1
        Else
            ' Move informações para as propriedades
            Call sMoveDados()
        End If

        Exit Sub

' Reached for any runtime error in this method; the error is reported through oErr and Retorno set
' to 2, leaving mDset in whatever state it had reached.
Erro_Monta:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)
        mRetorno = 2
    End Sub


    ''' <summary>
    ''' Same load pattern as MontaSet with a different scope: branch is always filtered and TotalSet
    ''' is ignored, ID_LINHA is never filtered, so every line of the title in that branch is
    ''' returned.
    ''' </summary>
    Public Sub MontaSetExpMega()
        On Error GoTo Erro_Monta

        Dim cSQL As String

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSetExpMega", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSetExpMega", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Descarrega objeto de comunicação com banco
        ' para forçar o fechamento do objeto
        Call sFechaDset()
        mDset = Nothing

        ' Limpa buffer de resultado
        mDset = New ADODB.Recordset

        ' Define select
        cSQL = "SELECT * FROM MOV_FINANCEIRO_DETALHE"

        cSQL = cSQL & " WHERE "
        ' WHERE always uses date, time, company, ID_COMPETENCIA, payment kind, title and branch;
        ' no condition here depends on a flag.
        cSQL = cSQL & " ID_DATA_GERACAO = @" & Me.mID_DATA_GERACAO
        cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        cSQL = cSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        cSQL = cSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"
        cSQL = cSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"

        ' Rows are grouped by cost centre, then labour, project and project activity, so LeProximo
        ' meets all rows of one cost centre together.
        cSQL = cSQL & " ORDER BY"
        cSQL = cSQL & " ID_CENTRO_CUSTO_CODIGO ASC, " _
                        & " ID_MAOOBRA_CODIGO, ID_PROJETO_CODIGO ASC, " _
                         & "ID_PROJETO_ATIVIDADE_CODIGO ASC"

        'Traduz select para o banco de dados ativo
        With oSQL
            ' Same translate-then-execute step as MontaSet; a False result reports 1019 and stops
            ' with Retorno 2.
            If .CR_Traduz(cSQL, False) Then
                mDset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        ' Empty result gives Retorno 1 without touching the properties; otherwise sMoveDados loads
        ' the first row and sets Retorno 0.
        If mDset.EOF Then
            mRetorno = 1
        Else
            ' Move informações para as propriedades
            Call sMoveDados()
        End If

        Exit Sub

Erro_Monta:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSetExpMega", 0)
        mRetorno = 2
    End Sub

    ''' <summary>
    ''' Loads every row of a generation (date, time, company, ID_COMPETENCIA) with no branch or line
    ''' filter; payment kind and title are narrowed only when asked. pLista is pasted into the SQL
    ''' exactly as given, so the caller must already format it as the list syntax CR_Traduz expects.
    ''' </summary>
    Public Sub MontaSetExpMrcAX(ByVal pLista As String)
        On Error GoTo Erro_Monta

        Dim cSQL As String

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSetExpMega", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSetExpMega", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Descarrega objeto de comunicação com banco
        ' para forçar o fechamento do objeto
        Call sFechaDset()
        mDset = Nothing

        ' Limpa buffer de resultado
        mDset = New ADODB.Recordset

        ' Define select
        cSQL = "SELECT * FROM MOV_FINANCEIRO_DETALHE"

        cSQL = cSQL & " WHERE "
        ' Only these four columns are fixed here; ID_TITULO is never compared with =, so without a
        ' list every title of the generation is returned.
        cSQL = cSQL & " ID_DATA_GERACAO = @" & Me.mID_DATA_GERACAO
        cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"

        ' Only ID_UTL_ESPECIE = 1 adds this filter; with 0 or any other value all payment kinds of
        ' the generation are returned.
        If mID_UTL_ESPECIE = 1 Then
            cSQL = cSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        End If

        ' A blank or space-only pLista adds nothing; otherwise the text goes inside IN LIST ( )
        ' unchanged.
        If Trim(pLista) <> "" Then
            cSQL = cSQL & " AND ID_TITULO IN LIST (" & pLista & ")"
        End If

        ' 0 groups by date, payment kind, branch and cost centre; any other value sorts by due
        ' date inside each branch before cost centre, so rows of one branch come out in due-date
        ' order.
        If mID_ORDER_DTVENC = 0 Then
            cSQL = cSQL & " ORDER BY"
            cSQL = cSQL & " ID_DATA_GERACAO ASC, ID_ESPECIE_PAGAMENTO, ID_FILIAL_CODIGO_HUMANUS, ID_CENTRO_CUSTO_CODIGO ASC"
        Else
            cSQL = cSQL & " ORDER BY"
            cSQL = cSQL & " ID_DATA_GERACAO ASC, ID_ESPECIE_PAGAMENTO,ID_FILIAL_CODIGO_HUMANUS, ID_DATA_VENCIMENTO,ID_CENTRO_CUSTO_CODIGO ASC"
        End If

        'Traduz select para o banco de dados ativo
        With oSQL
            If .CR_Traduz(cSQL, False) Then
                mDset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        ' Empty result gives Retorno 1 without touching the properties; otherwise the first row is
        ' loaded.
        If mDset.EOF Then
            mRetorno = 1
        Else
            ' Move informações para as propriedades
            Call sMoveDados()
        End If

        Exit Sub

Erro_Monta:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSetExpMega", 0)
        mRetorno = 2
    End Sub
    ''' <summary>
    ''' Same query shape as MontaSetExpMrcAX but also requires ID_TITULO = mID_TITULO. When pLista
    ''' is non-blank both conditions apply, so a row comes back only if its title equals mID_TITULO
    ''' and is also in the list; a list that leaves out mID_TITULO yields Retorno 1.
    ''' </summary>
    Public Sub MontaSetExpZALROTRO(ByVal pLista As String)
        On Error GoTo Erro_Monta

        Dim cSQL As String

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSetZALROTRO", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSetZALROTRO", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Descarrega objeto de comunicação com banco
        ' para forçar o fechamento do objeto
        Call sFechaDset()
        mDset = Nothing

        ' Limpa buffer de resultado
        mDset = New ADODB.Recordset

        ' Define select
        cSQL = "SELECT * FROM MOV_FINANCEIRO_DETALHE"

        cSQL = cSQL & " WHERE "
        cSQL = cSQL & " ID_DATA_GERACAO = @" & Me.mID_DATA_GERACAO
        cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        ' Unlike MontaSetExpMrcAX, the single title from the properties is always part of the
        ' WHERE clause here.
        cSQL = cSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"

        ' Same rule as in MontaSetExpMrcAX: payment kind is filtered only when ID_UTL_ESPECIE is
        ' exactly 1.
        If mID_UTL_ESPECIE = 1 Then
            cSQL = cSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        End If

        If Trim(pLista) <> "" Then
            cSQL = cSQL & " AND ID_TITULO IN LIST (" & pLista & ")"
        End If

        ' Same two orderings as MontaSetExpMrcAX, chosen by whether ID_ORDER_DTVENC is 0.
        If mID_ORDER_DTVENC = 0 Then
            cSQL = cSQL & " ORDER BY"
            cSQL = cSQL & " ID_DATA_GERACAO ASC, ID_ESPECIE_PAGAMENTO, ID_FILIAL_CODIGO_HUMANUS, ID_CENTRO_CUSTO_CODIGO ASC"
        Else
            cSQL = cSQL & " ORDER BY"
            cSQL = cSQL & " ID_DATA_GERACAO ASC, ID_ESPECIE_PAGAMENTO,ID_FILIAL_CODIGO_HUMANUS, ID_DATA_VENCIMENTO,ID_CENTRO_CUSTO_CODIGO ASC"
        End If

        'Traduz select para o banco de dados ativo
        With oSQL
            If .CR_Traduz(cSQL, False) Then
                mDset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        ' Empty result gives Retorno 1; otherwise the first row is loaded into the properties.
        If mDset.EOF Then
            mRetorno = 1
        Else
            ' Move informações para as propriedades
            Call sMoveDados()
        End If

        Exit Sub

Erro_Monta:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSetZALROTRO", 0)
        mRetorno = 2
    End Sub

    ''' <summary>
    ''' Loads every row of one branch in a generation, optionally narrowed to the titles in pLista;
    ''' payment kind, title and line are not taken from the properties. Rows are sorted by payment
    ''' kind, branch, labour code and cost centre, so rows sharing a labour code come out together
    ''' within a payment kind.
    ''' </summary>
    Public Sub MontaSetExclusivoGWFin(ByVal pLista As String)
        On Error GoTo Erro_Monta

        Dim cSQL As String

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSetExpMega", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSetExpMega", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Descarrega objeto de comunicação com banco
        ' para forçar o fechamento do objeto
        Call sFechaDset()
        mDset = Nothing

        ' Limpa buffer de resultado
        mDset = New ADODB.Recordset

        ' Define select
        cSQL = ""
        ' The leading space left by starting from "" is harmless in the final SQL text.
        cSQL = cSQL & " SELECT * FROM MOV_FINANCEIRO_DETALHE"

        cSQL = cSQL & " WHERE "
        cSQL = cSQL & " ID_DATA_GERACAO = @" & Me.mID_DATA_GERACAO
        cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        ' Branch is always filtered here, independent of TotalSet.
        cSQL = cSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"


        ' A blank pLista means all titles of the branch; otherwise the list text goes into IN LIST
        ' exactly as given.
        If Trim(pLista) <> "" Then
            cSQL = cSQL & " AND ID_TITULO IN LIST ( " & pLista & " )"
        End If
        cSQL = cSQL & " ORDER BY ID_ESPECIE_PAGAMENTO, ID_FILIAL_CODIGO_HUMANUS,  ID_MAOOBRA_CODIGO, ID_CENTRO_CUSTO_CODIGO"

        'Traduz select para o banco de dados ativo
        With oSQL
            If .CR_Traduz(cSQL, False) Then
                mDset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        ' Empty result gives Retorno 1; otherwise the first row is loaded into the properties.
        If mDset.EOF Then
            mRetorno = 1
        Else
            ' Move informações para as propriedades
            Call sMoveDados()
        End If

        Exit Sub

Erro_Monta:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSetExpMega", 0)
        mRetorno = 2
    End Sub

    ''' <summary>
    ''' Adds up ID_VALOR over one branch of a generation, optionally limited to one labour code,
    ''' without touching mDset or the properties. The early exits for a missing connection or
    ''' database type return the Double default 0 and set Retorno to 2; a translation failure
    ''' returns the 0 assigned before the query.
    ''' </summary>
    Public Function BuscaVlrConsolidadoGWFin() As Double
        On Error GoTo Erro_Monta

        Dim cSQL As String
        ' Local recordset, separate from mDset, so this sum can run in the middle of a
        ' MontaSet/LeProximo walk without moving that cursor.
        Dim mDs As ADODB.Recordset ' Retorno da busca

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSetExpMega", 1)
            mRetorno = 2
            Exit Function
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSetExpMega", 1)
            mRetorno = 2
            Exit Function
        End If

        ' Descarrega objeto de comunicação com banco
        ' para forçar o fechamento do objeto
        mDs = Nothing

        ' Limpa buffer de resultado
        mDs = New ADODB.Recordset

        ' Define select
        BuscaVlrConsolidadoGWFin = 0

        ' Only ID_VALOR is selected, since nothing else is read from these rows.
        cSQL = "SELECT ID_valor FROM MOV_FINANCEIRO_DETALHE"

        cSQL = cSQL & " WHERE ID_DATA_GERACAO = @" & Me.mID_DATA_GERACAO
        cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        cSQL = cSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
        ' The test is against exactly ""; a value of spaces still adds the condition.
        If mID_MAOOBRA_CODIGO <> "" Then
            cSQL = cSQL & " AND ID_MAOOBRA_CODIGO =$[" & mID_MAOOBRA_CODIGO & "]"
        End If
        'Traduz select para o banco de dados ativo
        With oSQL
            If .CR_Traduz(cSQL, False) Then
                mDs = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                mRetorno = 2
                Exit Function
            End If
        End With

        ' No matching rows gives 0 and Retorno 1, and the local recordset is closed before
        ' leaving.
        If mDs.EOF Then
            mRetorno = 1
            BuscaVlrConsolidadoGWFin = 0
            mDs.Close()
            mDs = Nothing
            Exit Function
        End If
        ' Each row adds its value and a DBNull adds 0; for example rows of 150.25, DBNull and
        ' 49.75 return 200. mRetorno is not written on this path, so it keeps whatever an earlier
        ' call left.
        Do While Not mDs.EOF
            BuscaVlrConsolidadoGWFin = BuscaVlrConsolidadoGWFin + If(IsDBNull(mDs.Fields("ID_VALOR").Value), 0, CDbl(mDs.Fields("ID_VALOR").Value))
            mDs.MoveNext()
        Loop
        mDs.Close()
        mDs = Nothing
        Exit Function

' The function value is not reset here, so an error part way through the loop returns the partial
' sum gathered so far while Retorno becomes 2; the local recordset is closed only if it exists and
' is still open.
Erro_Monta:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSetExpMega", 0)
        mRetorno = 2
        If Not mDs Is Nothing Then
            If mDs.State <> ADODB.ObjectStateEnum.adStateClosed Then mDs.Close()
        End If
        mDs = Nothing
    End Function

    ' 12/12/08
    Public Function ContaSetExportacao(ByVal pLista As String) As Integer
        ' Counts the rows an export would cover, using the same WHERE rules as MontaSetExportacao
        ' (generation, optional title list, optional supplier type) but without ordering. It
        ' returns 0 on every failure path, and only the missing-connection and database-type
        ' checks set Retorno.
        On Error GoTo Erro_Monta

        Dim cSQL As String
        ' Local recordset, so counting does not disturb mDset or its position.
        Dim mDs As ADODB.Recordset 'Retorno da busca

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: ContaSetExportacao", 1)
            mRetorno = 2
            Exit Function
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: ContaSetExportacao", 1)
            mRetorno = 2
            Exit Function
        End If

        ' Descarrega objeto de comunicação com banco
        ' para forçar o fechamento do objeto
        mDs = Nothing

        ' Limpa buffer de resultado
        mDs = New ADODB.Recordset

        ' Define select
        cSQL = "SELECT COUNT(*) AS TotReg"

        cSQL = cSQL & " FROM "
        cSQL = cSQL & "MOV_FINANCEIRO_DETALHE"

        cSQL = cSQL & " WHERE "
        cSQL = cSQL & "ID_DATA_GERACAO = @" & mID_DATA_GERACAO
        cSQL = cSQL & " AND "
        cSQL = cSQL & "ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND "
        cSQL = cSQL & "ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND "
        cSQL = cSQL & "ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"

        ' A blank pLista counts every title of the generation; otherwise the list text is pasted
        ' inside IN LIST unchanged.
        If Trim(pLista) <> "" Then
            cSQL = cSQL & " AND ID_TITULO IN LIST (" & pLista & ")"
        End If

        ' The supplier-type filter is applied only when ID_TIPO_FORNECEDOR is non-blank after
        ' Trim, matching MontaSetExportacao so the count and the export cover the same rows.
        If Trim(mID_TIPO_FORNECEDOR) <> "" Then
            cSQL = cSQL & " AND "
            cSQL = cSQL & "ID_TIPO_FORNECEDOR = $[" & mID_TIPO_FORNECEDOR & "]"
        End If

        'Traduz select para o banco de dados ativo
        With oSQL
            If .CR_Traduz(cSQL, False) Then
                mDs = mCnx.Execute(.CR_SQLGerado, , 0)
                ' Prefixing "0" turns the count into text before it is converted to Integer: a
                ' count of 37 becomes "037" and then 37, and a DBNull becomes "0" and then 0.
                ContaSetExportacao = (0 & mDs.Fields("TotReg").Value)
            Else
                ' Translation failure is reported with code 1019 but Retorno is left unchanged;
                ' the function falls through to Fim and returns its default 0.
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: ContaSetExportacao", 0)
            End If
        End With

' Shared exit for success, translation failure and errors: the local recordset is closed only when
' it exists and is open, since it is Nothing if Execute never ran.
Fim:
        If Not mDs Is Nothing AndAlso mDs.State <> ADODB.ObjectStateEnum.adStateClosed Then mDs.Close()
        mDs = Nothing
        Exit Function

Erro_Monta:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: ContaSetExportacao", 0)
        ContaSetExportacao = 0
        ' Resume Fim clears the error and runs the same cleanup as the normal exit, so the
        ' recordset is released even after a failure.
        Resume Fim
        Resume
    End Function
    ''' <summary>
    ''' Export load: every row of the generation, optionally narrowed by the title list and supplier
    ''' type, copied into mDset with the first row loaded into the properties. The sort depends on
    ''' OrdemSet, and the WHERE rules match ContaSetExportacao.
    ''' </summary>
    Public Sub MontaSetExportacao(ByVal pLista As String)
        On Error GoTo Erro_Monta

        Dim cSQL As String

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSetExportacao2 - Sem conexão", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSetExportacao2", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Descarrega objeto de comunicação com banco
        ' para forçar o fechamento do objeto
        Call sFechaDset()
        ' The previous cursor is closed first, so an earlier MontaSet result cannot stay open
        ' behind this one.
        mDset = Nothing

        ' Limpa buffer de resultado
        mDset = New ADODB.Recordset

        ' Define select
        cSQL = "SELECT *"

        cSQL = cSQL & " FROM "
        cSQL = cSQL & "MOV_FINANCEIRO_DETALHE"

        cSQL = cSQL & " WHERE "
        cSQL = cSQL & "ID_DATA_GERACAO = @" & Me.mID_DATA_GERACAO
        cSQL = cSQL & " AND "
        cSQL = cSQL & "ID_HORA_GERACAO = $[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND "
        cSQL = cSQL & "ID_EMP_CODIGO_HUMANUS = $[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND "
        cSQL = cSQL & "ID_COMPETENCIA = $[" & mID_COMPETENCIA & "]"

        ' Blank pLista means no title filter; otherwise its text is pasted into IN LIST unchanged.
        If Trim(pLista) <> "" Then
            cSQL = cSQL & " AND ID_TITULO IN LIST (" & pLista & ")"
        End If

        ' Supplier type narrows the export only when non-blank after Trim; because sMoveDados
        ' overwrites ID_TIPO_FORNECEDOR, it holds the last loaded row's value unless the caller
        ' sets it.
        If Trim(mID_TIPO_FORNECEDOR) <> "" Then
            cSQL = cSQL & " AND "
            cSQL = cSQL & "ID_TIPO_FORNECEDOR = $[" & mID_TIPO_FORNECEDOR & "]"
        End If

        ' Each case fixes the sort order; for example mOrdemSet 2 sorts by title, nature of entry
        ' and payment kind, while a value such as 7 matches no case and the SELECT runs without
        ' any ORDER BY.
        Select Case mOrdemSet
            Case 0
                cSQL = cSQL & " ORDER BY "
                cSQL = cSQL & "ID_FILIAL_CODIGO_HUMANUS ASC, ID_ESPECIE_PAGAMENTO ASC, ID_TITULO ASC"
            Case 1
                cSQL = cSQL & " ORDER BY "
                cSQL = cSQL & "ID_ESPECIE_PAGAMENTO ASC, ID_TITULO ASC"
            Case 2
                cSQL = cSQL & " ORDER BY "
                cSQL = cSQL & "ID_TITULO ASC, ID_NATUREZA_LANCAMENTO ASC, ID_ESPECIE_PAGAMENTO ASC"
            Case 3
                cSQL = cSQL & " ORDER BY "
                cSQL = cSQL & "ID_TIPO_FORNECEDOR, ID_TITULO ASC, ID_NATUREZA_LANCAMENTO ASC"
            ' Mode 4 groups by supplier type, payment kind, title, cost centre and nature of
            ' entry, the finest grouping offered here.
            Case 4 'resumo
                cSQL = cSQL & " ORDER BY "
                cSQL = cSQL & "ID_TIPO_FORNECEDOR, ID_ESPECIE_PAGAMENTO ASC, " _
                & "ID_TITULO ASC, ID_CENTRO_CUSTO_CODIGO ASC, ID_NATUREZA_LANCAMENTO ASC"
        End Select

        'Traduz select para o banco de dados ativo
        With oSQL
            ' Same translate-then-execute step; a False result reports 1019 with Retorno 2 and
            ' keeps the empty Recordset in mDset.
            If .CR_Traduz(cSQL, False) Then
                mDset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSetExportação", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        ' Empty result gives Retorno 1 and leaves the properties unchanged; otherwise sMoveDados
        ' loads the first row and sets Retorno 0.
        If mDset.EOF Then
            mRetorno = 1
        Else
            ' Move informações para as propriedades
            Call sMoveDados()
        End If

        Exit Sub

Erro_Monta:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSetExportacao2 -", 0)
        mRetorno = 2
    End Sub

    ' 14/09/07
    ' Recupera um registro da tabela
    Public Function BuscaChave() As Boolean
        ' Errors jump to Erro_BuscaChave, which marks the lookup as not done and resumes at the
        ' shared cleanup, so a failed lookup blocks Salva.
        On Error GoTo Erro_BuscaChave

        Dim mBusca_Dset As ADODB.Recordset
        Dim cSQL As String

        ' Inicialmente, não foi realizada a busca
        mBuscaChave = False
        ' Both flags start False, so any early exit leaves Salva blocked until a later lookup
        ' succeeds.
        BuscaChave = False

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: BuscaChave", 1)
            Exit Function
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: BuscaChave", 1)
            Exit Function
        End If

        ' Matches all eight key columns; only EOF is tested, so the row's other columns are not
        ' loaded into the properties and may differ from the field values Salva is about to write.
        cSQL = "SELECT * FROM MOV_FINANCEIRO_DETALHE"
        cSQL = cSQL & " WHERE "
        cSQL = cSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO
        cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        cSQL = cSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        cSQL = cSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"
        cSQL = cSQL & " AND ID_LINHA =$[" & mID_LINHA & "]"

        'Traduz select para o banco de dados ativo
        With oSQL
            ' On translation failure the error is shown and control goes straight to the cleanup,
            ' leaving mBuscaChave False.
            If .CR_Traduz(cSQL, False) Then
                mBusca_Dset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: BuscaChave", 0)
                GoTo Sai_Busca
            End If
        End With

        ' EOF decides both the return value and mChaveExiste, which Salva then uses to choose
        ' INSERT or UPDATE.
        If mBusca_Dset.EOF = True Then
            mChaveExiste = False
            BuscaChave = False
        Else
            mChaveExiste = True
            BuscaChave = True
        End If

        ' Set only after the query ran and its EOF was read; this is the flag that lets Salva
        ' proceed.
        mBuscaChave = True

' Shared exit for success, translation failure and errors; the recordset is Nothing when Execute
' never ran, which the AndAlso test guards before State is read.
Sai_Busca:
        If Not mBusca_Dset Is Nothing AndAlso mBusca_Dset.State <> ADODB.ObjectStateEnum.adStateClosed Then mBusca_Dset.Close()
        mBusca_Dset = Nothing
        Exit Function

Erro_BuscaChave:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: BuscaChave", 0)
        ' A runtime error leaves the lookup marked as not done, so Salva refuses to save until
        ' BuscaChave succeeds.
        mBuscaChave = False
        BuscaChave = False
        Resume Sai_Busca
    End Function

    ''' <summary>
    ''' Reads the supplier type stored for the row matching all eight key columns, without changing
    ''' ID_TIPO_FORNECEDOR or any other field. It returns "" when no row matches, on a translation
    ''' failure and on a runtime error. The early exits for a missing connection or database type
    ''' leave the String result unassigned, so it is Nothing.
    ''' </summary>
    Public Function BuscaTipoFornecedor() As String
        On Error GoTo Erro_BuscaTipoFornecedor

        Dim mBusca_Dset As ADODB.Recordset
        Dim cSQL As String

        ' Verifica se o objeto de conexao foi carregado
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: BuscaTipoFornecedor", 1)
            Exit Function
        End If

        ' Verifica se o banco de dados a ser usado foi setado
        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: BuscaTipoFornecedor", 1)
            Exit Function
        End If

        cSQL = "SELECT * FROM MOV_FINANCEIRO_DETALHE"
        cSQL = cSQL & " WHERE "
        cSQL = cSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO
        cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        cSQL = cSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        cSQL = cSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"
        cSQL = cSQL & " AND ID_LINHA =$[" & mID_LINHA & "]"

        'Traduz select para o banco de dados ativo
        With oSQL
            ' On translation failure the error is shown and control jumps to the cleanup,
            ' returning the unassigned result.
            If .CR_Traduz(cSQL, False) Then
                mBusca_Dset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: BuscaTipoFornecedor", 0)
                GoTo Sai_Busca
            End If
        End With

        If mBusca_Dset.EOF = True Then
            BuscaTipoFornecedor = ""
        Else
            ' Concatenating with "" turns a DBNull supplier type into "" instead of raising an
            ' error.
            BuscaTipoFornecedor = "" & mBusca_Dset.Fields("ID_TIPO_FORNECEDOR").Value
        End If

Sai_Busca:
        ' Same guarded cleanup as BuscaChave; the local recordset is closed only when it exists
        ' and is open.
        If Not mBusca_Dset Is Nothing AndAlso mBusca_Dset.State <> ADODB.ObjectStateEnum.adStateClosed Then mBusca_Dset.Close()
        mBusca_Dset = Nothing
        Exit Function

Erro_BuscaTipoFornecedor:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: BuscaTipoFornecedor", 0)
        BuscaTipoFornecedor = ""
        Resume Sai_Busca
    End Function

    ' 14/09/07
    ' Salva um registro na tabela
    Public Sub Salva(ByVal pModo As Short)
        ' Inserts or updates the row identified by the eight key fields. It relies on the flags
        ' left by the last BuscaChave, and any runtime error goes to Erro_Salva, which can rebuild
        ' and re-run the statement.
        On Error GoTo Erro_Salva

        Dim nModo As Short
        Dim cSQL As String

        ' Without a completed BuscaChave there is no basis to choose between INSERT and UPDATE, so
        ' the save is refused with error 1024.
        If mBuscaChave = False Then
            ' Chave primária não foi verificada para saber
            ' se deve fazer ou Update ou Insert
            oErr.CR_ExibeErros(1024, "", vbCritical, "Método: Salva", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Verifica modo de acao a ser executada
        ' Retorna informações importantes da tabela
        ' Código 15: Modo insert e registro existente, operação cancelada
        ' Código 45: Modo update e registro não encontrado, operação cancelada
        If mChaveExiste = False Then
            ' Only pModo 1 means insert and any other value means update. Against the last lookup:
            ' missing row with 1 inserts, missing row with other values reports 45, existing row
            ' with 1 reports 15, existing row with other values updates. For example, if
            ' BuscaChave found the row, Salva(1) stops with Retorno 2 and Salva(0) runs the
            ' UPDATE.
            If pModo = 1 Then    '1 - INCLUIR
                nModo = 1     ' inclusao
            Else
                oErr.CR_ExibeErros(45, "", vbCritical, "Método: Salva", 0)
                mRetorno = 2
                Exit Sub
            End If
        Else
            ' Verifica inclusao.  Registro já existe e deve ser incluido
            If pModo = 1 Then    ' '1'-INCLUIR
                ' An insert over an existing key is refused before any SQL is built, so the table
                ' is never asked to insert a duplicate key here.
                oErr.CR_ExibeErros(15, "", vbCritical, "Método: Salva", 0)
                mRetorno = 2
                Exit Sub
            Else
                ' Atualizacao
                nModo = 0
            End If
        End If

' Target of Resume in Erro_Salva; the statement is rebuilt from the current field values each time
' it is reached, so a retry uses whatever the fields then hold.
Monta_SQL:
        If nModo = 1 Then    ' Incluir

            ' The column list and the VALUES list are matched by position; adding, removing or
            ' moving a column in one list requires the same change in the other.
            cSQL = "INSERT INTO MOV_FINANCEIRO_DETALHE("

            cSQL = cSQL & "ID_DATA_GERACAO,"
            cSQL = cSQL & "ID_HORA_GERACAO,"
            cSQL = cSQL & "ID_EMP_CODIGO_HUMANUS,"
            cSQL = cSQL & "ID_EMP_RAZAO_SOC_HUMANUS,"
            cSQL = cSQL & "ID_EMP_COD_FIN_CONTABIL,"
            cSQL = cSQL & "ID_EMP_RAZAO_SOC_FIN_CONT,"
            cSQL = cSQL & "ID_EMP_SUP_FIN_CONTABIL,"
            cSQL = cSQL & "ID_FILIAL_CODIGO_HUMANUS,"
            cSQL = cSQL & "ID_FILIAL_DENOMINACAO_HUMANUS,"
            cSQL = cSQL & "ID_FILIAL_COD_FIN_CONTABIL,"
            cSQL = cSQL & "ID_FILIAL_SUP_FIN_CONTABIL,"
            cSQL = cSQL & "ID_COMPETENCIA,"
            cSQL = cSQL & "ID_ESPECIE_PAGAMENTO,"
            cSQL = cSQL & "ID_ESPECIE_PAGAMENTO_DENOM,"
            cSQL = cSQL & "ID_SIGLA_AREA,"
            cSQL = cSQL & "ID_SIGLA_PAGAMENTO,"
            cSQL = cSQL & "ID_TITULO,"
            cSQL = cSQL & "ID_SERIE,"
            cSQL = cSQL & "ID_CALENDARIO,"
            cSQL = cSQL & "ID_CALENDARIO_DENOMINACAO,"
            cSQL = cSQL & "ID_FLOUT,"
            cSQL = cSQL & "ID_FLOUT_SINAL,"
            cSQL = cSQL & "ID_FLOUT_A_P,"
            cSQL = cSQL & "ID_NATUREZA_DESPESA,"
            cSQL = cSQL & "ID_NATUREZA_DESPESA_DENOM,"
            cSQL = cSQL & "ID_DATA_EMISSAO,"
            cSQL = cSQL & "ID_DATA_VENCIMENTO,"
            cSQL = cSQL & "ID_INVOICE,"
            cSQL = cSQL & "ID_STATUS_TITULO,"
            cSQL = cSQL & "ID_STATUS_TITULO_DENOMINACAO,"
            cSQL = cSQL & "ID_LINHA,"
            cSQL = cSQL & "ID_TIPO_FORNECEDOR,"
            cSQL = cSQL & "ID_FORNECEDOR_CODIGO,"
            cSQL = cSQL & "ID_TIPO_PESSOA_COLABORADOR,"
            cSQL = cSQL & "ID_MATRICULA_COLABORADOR,"
            cSQL = cSQL & "ID_CPF_COLABORADOR,"
            cSQL = cSQL & "ID_SITUACAO_COLABORADOR,"
            cSQL = cSQL & "ID_SIT_COLAB_DENOMINACAO,"
            cSQL = cSQL & "ID_RAZAO_SOCIAL_FORNECEDOR,"
            cSQL = cSQL & "ID_NATUREZA_LANCAMENTO,"
            cSQL = cSQL & "ID_CONTA_CONTABIL,"
            cSQL = cSQL & "ID_HISTORICO_CONTABIL,"
            cSQL = cSQL & "ID_CLASSE_FINANCEIRA_CODIGO,"
            cSQL = cSQL & "ID_CENTRO_CUSTO_CODIGO,"
            cSQL = cSQL & "ID_CENTRO_CUSTO_DENOMINACAO,"
            cSQL = cSQL & "ID_PATR_AFETACAO_CODIGO,"
            cSQL = cSQL & "ID_MAOOBRA_CODIGO,"
            cSQL = cSQL & "ID_MAOOBRA_DENOMINACAO,"
            cSQL = cSQL & "ID_TIME_CODIGO,"
            cSQL = cSQL & "ID_TIME_DENOMINACAO,"
            cSQL = cSQL & "ID_PROJETO_CODIGO,"
            cSQL = cSQL & "ID_PROJETO_DENOMINACAO,"
            cSQL = cSQL & "ID_PROJETO_ATIVIDADE_CODIGO,"
            cSQL = cSQL & "ID_PROJETO_ATIVIDADE_DENOM,"
            cSQL = cSQL & "ID_VALOR,"
            cSQL = cSQL & "ID_MOEDA,"
            cSQL = cSQL & "ID_APROVADOR_CODIGO,"
            cSQL = cSQL & "ID_APROVADOR_DENOMINACAO,"
            cSQL = cSQL & "ID_APROVADOR_EMAIL,"
            cSQL = cSQL & "ID_USR_HUMANUS_GERADOR,"
            cSQL = cSQL & "ID_USR_HUMANUS_GERADOR_DENOM,"
            cSQL = cSQL & "ID_USR_HUMANUS_GERADOR_EMAIL,"
            cSQL = cSQL & "ID_TEXTO_ERRO,"
            cSQL = cSQL & "ID_DATA_SYSTEM)"
            cSQL = cSQL & " VALUES ("

            ' A blank date writes NULL; any other value is written after the @ marker, the same
            ' form the WHERE clauses use.
            If Trim(Me.mID_DATA_GERACAO) = "" Then
                cSQL = cSQL & "NULL,"
            Else
                cSQL = cSQL & "@" & Me.mID_DATA_GERACAO & ","
            End If

            ' All remaining values, including ID_VALOR and ID_DATA_SYSTEM, are sent inside $[ ]
            ' text markers; a field left at its constructor value of "" is written as an empty $[
            ' ], not NULL.
            cSQL = cSQL & "$[" & mID_HORA_GERACAO & "],"
            cSQL = cSQL & "$[" & mID_EMP_CODIGO_HUMANUS & "],"
            cSQL = cSQL & "$[" & mID_EMP_RAZAO_SOC_HUMANUS & "],"
            cSQL = cSQL & "$[" & mID_EMP_COD_FIN_CONTABIL & "],"
            cSQL = cSQL & "$[" & mID_EMP_RAZAO_SOC_FIN_CONT & "],"
            cSQL = cSQL & "$[" & mID_EMP_SUP_FIN_CONTABIL & "],"
            cSQL = cSQL & "$[" & mID_FILIAL_CODIGO_HUMANUS & "],"
            cSQL = cSQL & "$[" & mID_FILIAL_DENOMINACAO_HUMANUS & "],"
            cSQL = cSQL & "$[" & mID_FILIAL_COD_FIN_CONTABIL & "],"
            cSQL = cSQL & "$[" & mID_FILIAL_SUP_FIN_CONTABIL & "],"
            cSQL = cSQL & "$[" & mID_COMPETENCIA & "],"
            cSQL = cSQL & "$[" & mID_ESPECIE_PAGAMENTO & "],"
            cSQL = cSQL & "$[" & mID_ESPECIE_PAGAMENTO_DENOM & "],"
            cSQL = cSQL & "$[" & mID_SIGLA_AREA & "],"
            cSQL = cSQL & "$[" & mID_SIGLA_PAGAMENTO & "],"
            cSQL = cSQL & "$[" & mID_TITULO & "],"
            cSQL = cSQL & "$[" & mID_SERIE & "],"
            cSQL = cSQL & "$[" & mID_CALENDARIO & "],"
            cSQL = cSQL & "$[" & mID_CALENDARIO_DENOMINACAO & "],"
            cSQL = cSQL & "$[" & mID_FLOUT & "],"
            cSQL = cSQL & "$[" & mID_FLOUT_SINAL & "],"
            cSQL = cSQL & "$[" & mID_FLOUT_A_P & "],"
            cSQL = cSQL & "$[" & mID_NATUREZA_DESPESA & "],"
            cSQL = cSQL & "$[" & mID_NATUREZA_DESPESA_DENOM & "],"
            cSQL = cSQL & "$[" & mID_DATA_EMISSAO & "],"
            cSQL = cSQL & "$[" & mID_DATA_VENCIMENTO & "],"
            cSQL = cSQL & "$[" & mID_INVOICE & "],"
            cSQL = cSQL & "$[" & mID_STATUS_TITULO & "],"
            cSQL = cSQL & "$[" & mID_STATUS_TITULO_DENOMINACAO & "],"
            cSQL = cSQL & "$[" & mID_LINHA & "],"
            cSQL = cSQL & "$[" & mID_TIPO_FORNECEDOR & "],"
            cSQL = cSQL & "$[" & mID_FORNECEDOR_CODIGO & "],"
            cSQL = cSQL & "$[" & mID_TIPO_PESSOA_COLABORADOR & "],"
            cSQL = cSQL & "$[" & mID_MATRICULA_COLABORADOR & "],"
            cSQL = cSQL & "$[" & mID_CPF_COLABORADOR & "],"
            cSQL = cSQL & "$[" & mID_SITUACAO_COLABORADOR & "],"
            cSQL = cSQL & "$[" & mID_SIT_COLAB_DENOMINACAO & "],"
            cSQL = cSQL & "$[" & mID_RAZAO_SOCIAL_FORNECEDOR & "],"
            cSQL = cSQL & "$[" & mID_NATUREZA_LANCAMENTO & "],"
            cSQL = cSQL & "$[" & mID_CONTA_CONTABIL & "],"
            cSQL = cSQL & "$[" & mID_HISTORICO_CONTABIL & "],"
            cSQL = cSQL & "$[" & mID_CLASSE_FINANCEIRA_CODIGO & "],"
            cSQL = cSQL & "$[" & mID_CENTRO_CUSTO_CODIGO & "],"
            cSQL = cSQL & "$[" & mID_CENTRO_CUSTO_DENOMINACAO & "],"
            cSQL = cSQL & "$[" & mID_PATR_AFETACAO_CODIGO & "],"
            cSQL = cSQL & "$[" & mID_MAOOBRA_CODIGO & "],"
            cSQL = cSQL & "$[" & mID_MAOOBRA_DENOMINACAO & "],"
            cSQL = cSQL & "$[" & mID_TIME_CODIGO & "],"
            cSQL = cSQL & "$[" & mID_TIME_DENOMINACAO & "],"
            cSQL = cSQL & "$[" & mID_PROJETO_CODIGO & "],"
            cSQL = cSQL & "$[" & mID_PROJETO_DENOMINACAO & "],"
            cSQL = cSQL & "$[" & mID_PROJETO_ATIVIDADE_CODIGO & "],"
            cSQL = cSQL & "$[" & mID_PROJETO_ATIVIDADE_DENOM & "],"
            cSQL = cSQL & "$[" & mID_VALOR & "],"
            cSQL = cSQL & "$[" & mID_MOEDA & "],"
            cSQL = cSQL & "$[" & mID_APROVADOR_CODIGO & "],"
            cSQL = cSQL & "$[" & mID_APROVADOR_DENOMINACAO & "],"
            cSQL = cSQL & "$[" & mID_APROVADOR_EMAIL & "],"
            cSQL = cSQL & "$[" & mID_USR_HUMANUS_GERADOR & "],"
            cSQL = cSQL & "$[" & mID_USR_HUMANUS_GERADOR_DENOM & "],"
            cSQL = cSQL & "$[" & mID_USR_HUMANUS_GERADOR_EMAIL & "],"
            cSQL = cSQL & "$[" & mID_TEXTO_ERRO & "],"
            cSQL = cSQL & "$[" & mID_DATA_SYSTEM & "])"
        Else    ' altera
            ' SET leaves out all key columns except ID_TITULO, and ID_TITULO is fixed by the WHERE
            ' clause as well, so an UPDATE never changes the row's key.
            cSQL = "UPDATE MOV_FINANCEIRO_DETALHE SET "
            cSQL = cSQL & "ID_EMP_RAZAO_SOC_HUMANUS =$[" & mID_EMP_RAZAO_SOC_HUMANUS & "],"
            cSQL = cSQL & "ID_EMP_COD_FIN_CONTABIL =$[" & mID_EMP_COD_FIN_CONTABIL & "],"
            cSQL = cSQL & "ID_EMP_RAZAO_SOC_FIN_CONT =$[" & mID_EMP_RAZAO_SOC_FIN_CONT & "],"
            cSQL = cSQL & "ID_EMP_SUP_FIN_CONTABIL =$[" & mID_EMP_SUP_FIN_CONTABIL & "],"
            cSQL = cSQL & "ID_FILIAL_DENOMINACAO_HUMANUS =$[" & mID_FILIAL_DENOMINACAO_HUMANUS & "],"
            cSQL = cSQL & "ID_FILIAL_COD_FIN_CONTABIL =$[" & mID_FILIAL_COD_FIN_CONTABIL & "],"
            cSQL = cSQL & "ID_FILIAL_SUP_FIN_CONTABIL =$[" & mID_FILIAL_SUP_FIN_CONTABIL & "],"
            cSQL = cSQL & "ID_ESPECIE_PAGAMENTO_DENOM =$[" & mID_ESPECIE_PAGAMENTO_DENOM & "],"
            cSQL = cSQL & "ID_SIGLA_AREA =$[" & mID_SIGLA_AREA & "],"
            cSQL = cSQL & "ID_SIGLA_PAGAMENTO =$[" & mID_SIGLA_PAGAMENTO & "],"
            cSQL = cSQL & "ID_TITULO =$[" & mID_TITULO & "],"
            cSQL = cSQL & "ID_SERIE =$[" & mID_SERIE & "],"
            cSQL = cSQL & "ID_CALENDARIO =$[" & mID_CALENDARIO & "],"
            cSQL = cSQL & "ID_CALENDARIO_DENOMINACAO =$[" & mID_CALENDARIO_DENOMINACAO & "],"
            cSQL = cSQL & "ID_FLOUT =$[" & mID_FLOUT & "],"
            cSQL = cSQL & "ID_FLOUT_SINAL =$[" & mID_FLOUT_SINAL & "],"
            cSQL = cSQL & "ID_FLOUT_A_P =$[" & mID_FLOUT_A_P & "],"
            cSQL = cSQL & "ID_NATUREZA_DESPESA =$[" & mID_NATUREZA_DESPESA & "],"
            cSQL = cSQL & "ID_NATUREZA_DESPESA_DENOM =$[" & mID_NATUREZA_DESPESA_DENOM & "],"
            cSQL = cSQL & "ID_DATA_EMISSAO =$[" & mID_DATA_EMISSAO & "],"
            cSQL = cSQL & "ID_DATA_VENCIMENTO =$[" & mID_DATA_VENCIMENTO & "],"
            cSQL = cSQL & "ID_INVOICE =$[" & mID_INVOICE & "],"
            cSQL = cSQL & "ID_STATUS_TITULO =$[" & mID_STATUS_TITULO & "],"
            cSQL = cSQL & "ID_STATUS_TITULO_DENOMINACAO =$[" & mID_STATUS_TITULO_DENOMINACAO & "],"
            cSQL = cSQL & "ID_TIPO_FORNECEDOR =$[" & mID_TIPO_FORNECEDOR & "],"
            cSQL = cSQL & "ID_FORNECEDOR_CODIGO =$[" & mID_FORNECEDOR_CODIGO & "],"
            cSQL = cSQL & "ID_TIPO_PESSOA_COLABORADOR =$[" & mID_TIPO_PESSOA_COLABORADOR & "],"
            cSQL = cSQL & "ID_MATRICULA_COLABORADOR =$[" & mID_MATRICULA_COLABORADOR & "],"
            cSQL = cSQL & "ID_CPF_COLABORADOR =$[" & mID_CPF_COLABORADOR & "],"
            cSQL = cSQL & "ID_SITUACAO_COLABORADOR =$[" & mID_SITUACAO_COLABORADOR & "],"
            cSQL = cSQL & "ID_SIT_COLAB_DENOMINACAO =$[" & mID_SIT_COLAB_DENOMINACAO & "],"
            cSQL = cSQL & "ID_RAZAO_SOCIAL_FORNECEDOR =$[" & mID_RAZAO_SOCIAL_FORNECEDOR & "],"
            cSQL = cSQL & "ID_NATUREZA_LANCAMENTO =$[" & mID_NATUREZA_LANCAMENTO & "],"
            cSQL = cSQL & "ID_CONTA_CONTABIL =$[" & mID_CONTA_CONTABIL & "],"
            cSQL = cSQL & "ID_HISTORICO_CONTABIL =$[" & mID_HISTORICO_CONTABIL & "],"
            cSQL = cSQL & "ID_CLASSE_FINANCEIRA_CODIGO =$[" & mID_CLASSE_FINANCEIRA_CODIGO & "],"
            cSQL = cSQL & "ID_CENTRO_CUSTO_CODIGO =$[" & mID_CENTRO_CUSTO_CODIGO & "],"
            cSQL = cSQL & "ID_CENTRO_CUSTO_DENOMINACAO =$[" & mID_CENTRO_CUSTO_DENOMINACAO & "],"
            cSQL = cSQL & "ID_PATR_AFETACAO_CODIGO =$[" & mID_PATR_AFETACAO_CODIGO & "],"
            cSQL = cSQL & "ID_MAOOBRA_CODIGO =$[" & mID_MAOOBRA_CODIGO & "],"
            cSQL = cSQL & "ID_MAOOBRA_DENOMINACAO =$[" & mID_MAOOBRA_DENOMINACAO & "],"
            cSQL = cSQL & "ID_TIME_CODIGO =$[" & mID_TIME_CODIGO & "],"
            cSQL = cSQL & "ID_TIME_DENOMINACAO =$[" & mID_TIME_DENOMINACAO & "],"
            cSQL = cSQL & "ID_PROJETO_CODIGO =$[" & mID_PROJETO_CODIGO & "],"
            cSQL = cSQL & "ID_PROJETO_DENOMINACAO =$[" & mID_PROJETO_DENOMINACAO & "],"
            cSQL = cSQL & "ID_PROJETO_ATIVIDADE_CODIGO =$[" & mID_PROJETO_ATIVIDADE_CODIGO & "],"
            cSQL = cSQL & "ID_PROJETO_ATIVIDADE_DENOM =$[" & mID_PROJETO_ATIVIDADE_DENOM & "],"
            cSQL = cSQL & "ID_VALOR =$[" & mID_VALOR & "],"
            cSQL = cSQL & "ID_MOEDA =$[" & mID_MOEDA & "],"
            cSQL = cSQL & "ID_APROVADOR_CODIGO =$[" & mID_APROVADOR_CODIGO & "],"
            cSQL = cSQL & "ID_APROVADOR_DENOMINACAO =$[" & mID_APROVADOR_DENOMINACAO & "],"
            cSQL = cSQL & "ID_APROVADOR_EMAIL =$[" & mID_APROVADOR_EMAIL & "],"
            cSQL = cSQL & "ID_USR_HUMANUS_GERADOR =$[" & mID_USR_HUMANUS_GERADOR & "],"
            cSQL = cSQL & "ID_USR_HUMANUS_GERADOR_DENOM =$[" & mID_USR_HUMANUS_GERADOR_DENOM & "],"
            cSQL = cSQL & "ID_USR_HUMANUS_GERADOR_EMAIL =$[" & mID_USR_HUMANUS_GERADOR_EMAIL & "],"
            cSQL = cSQL & "ID_TEXTO_ERRO =$[" & mID_TEXTO_ERRO & "],"
            cSQL = cSQL & "ID_DATA_SYSTEM =$[" & mID_DATA_SYSTEM & "]"

            ' The UPDATE uses the same eight-column key as BuscaChave, so it addresses the row
            ' that the lookup checked, provided the key fields were not changed in between.
            cSQL = cSQL & " WHERE "
            cSQL = cSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO
            cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
            cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
            cSQL = cSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
            cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
            cSQL = cSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
            cSQL = cSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"
            cSQL = cSQL & " AND ID_LINHA =$[" & mID_LINHA & "]"

        End If

        'Traduz select para o banco de dados ativo
        With oSQL
            ' Execute is called without keeping its result, since INSERT and UPDATE return no rows
            ' to read; the number of affected rows is not checked.
            If .CR_Traduz(cSQL, False) Then
                Call mCnx.Execute(.CR_SQLGerado)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: Salva", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With
        ' Retorno 0 is set only after Execute returned without error; the error paths set 2
        ' instead.
        mRetorno = 0

Fim_Salva:
        Exit Sub

Erro_Salva:
        '17/11/2015 - Correção para gerar erro caso não consiga concluir a transação
        ' Erro: Executa ação co base no tipo de erro ocorrido
        If oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Salva", 0) = 4 Then
            ' When CR_ExibeErros returns 4, Resume Monta_SQL clears the error and rebuilds and
            ' re-runs the same statement; any other return value ends the save with Retorno 2.
            Resume Monta_SQL
        End If
        mRetorno = 2
        Resume Fim_Salva
    End Sub

    ' 14/09/07
    ' Move os dados do Dset para as propriedades
    Private Sub sMoveDados()
        ' Any error while copying columns shows a message box and then the oErr report and sets
        ' Retorno 2; columns copied before the failure already hold the new row's values while
        ' later ones keep the old ones.
        On Error GoTo Erro_MoveDados

        ' Guards direct calls made before any MontaSet, when no cursor exists yet.
        If mDset Is Nothing Then
            mRetorno = 1
            Exit Sub
        End If
        If mDset.EOF Then
            mRetorno = 1    ' Registro nao encontrado
            Exit Sub
        End If

        ' Each column is tested with IsDBNull and replaced by "", so after a load no field holds
        ' DBNull; for example a NULL ID_SERIE reads back as "" and a later UPDATE writes an empty
        ' $[ ] back instead of NULL. Reading a column the recordset lacks raises an error handled
        ' by Erro_MoveDados.
        If IsDBNull(mDset.Fields("ID_DATA_GERACAO").Value) Then
            mID_DATA_GERACAO = ""
        Else
            ' mID_DATA_GERACAO is untyped, so it keeps the provider's value type instead of being
            ' turned into text like the other fields.
            mID_DATA_GERACAO = mDset.Fields("ID_DATA_GERACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_HORA_GERACAO").Value) Then
            mID_HORA_GERACAO = ""
        Else
            mID_HORA_GERACAO = mDset.Fields("ID_HORA_GERACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_EMP_CODIGO_HUMANUS").Value) Then
            mID_EMP_CODIGO_HUMANUS = ""
        Else
            mID_EMP_CODIGO_HUMANUS = mDset.Fields("ID_EMP_CODIGO_HUMANUS").Value
        End If
        If IsDBNull(mDset.Fields("ID_EMP_RAZAO_SOC_HUMANUS").Value) Then
            mID_EMP_RAZAO_SOC_HUMANUS = ""
        Else
            mID_EMP_RAZAO_SOC_HUMANUS = mDset.Fields("ID_EMP_RAZAO_SOC_HUMANUS").Value
        End If
        If IsDBNull(mDset.Fields("ID_EMP_COD_FIN_CONTABIL").Value) Then
            mID_EMP_COD_FIN_CONTABIL = ""
        Else
            mID_EMP_COD_FIN_CONTABIL = mDset.Fields("ID_EMP_COD_FIN_CONTABIL").Value
        End If
        If IsDBNull(mDset.Fields("ID_EMP_RAZAO_SOC_FIN_CONT").Value) Then
            mID_EMP_RAZAO_SOC_FIN_CONT = ""
        Else
            mID_EMP_RAZAO_SOC_FIN_CONT = mDset.Fields("ID_EMP_RAZAO_SOC_FIN_CONT").Value
        End If
        If IsDBNull(mDset.Fields("ID_EMP_SUP_FIN_CONTABIL").Value) Then
            mID_EMP_SUP_FIN_CONTABIL = ""
        Else
            mID_EMP_SUP_FIN_CONTABIL = mDset.Fields("ID_EMP_SUP_FIN_CONTABIL").Value
        End If
        If IsDBNull(mDset.Fields("ID_FILIAL_CODIGO_HUMANUS").Value) Then
            mID_FILIAL_CODIGO_HUMANUS = ""
        Else
            mID_FILIAL_CODIGO_HUMANUS = mDset.Fields("ID_FILIAL_CODIGO_HUMANUS").Value
        End If
        If IsDBNull(mDset.Fields("ID_FILIAL_DENOMINACAO_HUMANUS").Value) Then
            mID_FILIAL_DENOMINACAO_HUMANUS = ""
        Else
            mID_FILIAL_DENOMINACAO_HUMANUS = mDset.Fields("ID_FILIAL_DENOMINACAO_HUMANUS").Value
        End If
        If IsDBNull(mDset.Fields("ID_FILIAL_COD_FIN_CONTABIL").Value) Then
            mID_FILIAL_COD_FIN_CONTABIL = ""
        Else
            mID_FILIAL_COD_FIN_CONTABIL = mDset.Fields("ID_FILIAL_COD_FIN_CONTABIL").Value
        End If
        If IsDBNull(mDset.Fields("ID_FILIAL_SUP_FIN_CONTABIL").Value) Then
            mID_FILIAL_SUP_FIN_CONTABIL = ""
        Else
            mID_FILIAL_SUP_FIN_CONTABIL = mDset.Fields("ID_FILIAL_SUP_FIN_CONTABIL").Value
        End If
        If IsDBNull(mDset.Fields("ID_COMPETENCIA").Value) Then
            mID_COMPETENCIA = ""
        Else
            mID_COMPETENCIA = mDset.Fields("ID_COMPETENCIA").Value
        End If
        If IsDBNull(mDset.Fields("ID_ESPECIE_PAGAMENTO").Value) Then
            mID_ESPECIE_PAGAMENTO = ""
        Else
            mID_ESPECIE_PAGAMENTO = mDset.Fields("ID_ESPECIE_PAGAMENTO").Value
        End If
        If IsDBNull(mDset.Fields("ID_ESPECIE_PAGAMENTO_DENOM").Value) Then
            mID_ESPECIE_PAGAMENTO_DENOM = ""
        Else
            mID_ESPECIE_PAGAMENTO_DENOM = mDset.Fields("ID_ESPECIE_PAGAMENTO_DENOM").Value
        End If
        If IsDBNull(mDset.Fields("ID_SIGLA_AREA").Value) Then
            mID_SIGLA_AREA = ""
        Else
            mID_SIGLA_AREA = mDset.Fields("ID_SIGLA_AREA").Value
        End If
        If IsDBNull(mDset.Fields("ID_SIGLA_PAGAMENTO").Value) Then
            mID_SIGLA_PAGAMENTO = ""
        Else
            mID_SIGLA_PAGAMENTO = mDset.Fields("ID_SIGLA_PAGAMENTO").Value
        End If
        If IsDBNull(mDset.Fields("ID_TITULO").Value) Then
            mID_TITULO = ""
        Else
            mID_TITULO = mDset.Fields("ID_TITULO").Value
        End If
        If IsDBNull(mDset.Fields("ID_SERIE").Value) Then
            mID_SERIE = ""
        Else
            mID_SERIE = mDset.Fields("ID_SERIE").Value
        End If
        If IsDBNull(mDset.Fields("ID_CALENDARIO").Value) Then
            mID_CALENDARIO = ""
        Else
            mID_CALENDARIO = mDset.Fields("ID_CALENDARIO").Value
        End If
        If IsDBNull(mDset.Fields("ID_CALENDARIO_DENOMINACAO").Value) Then
            mID_CALENDARIO_DENOMINACAO = ""
        Else
            mID_CALENDARIO_DENOMINACAO = mDset.Fields("ID_CALENDARIO_DENOMINACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_FLOUT").Value) Then
            mID_FLOUT = ""
        Else
            mID_FLOUT = mDset.Fields("ID_FLOUT").Value
        End If
        If IsDBNull(mDset.Fields("ID_FLOUT_SINAL").Value) Then
            mID_FLOUT_SINAL = ""
        Else
            mID_FLOUT_SINAL = mDset.Fields("ID_FLOUT_SINAL").Value
        End If
        If IsDBNull(mDset.Fields("ID_FLOUT_A_P").Value) Then
            mID_FLOUT_A_P = ""
        Else
            mID_FLOUT_A_P = mDset.Fields("ID_FLOUT_A_P").Value
        End If
        If IsDBNull(mDset.Fields("ID_NATUREZA_DESPESA").Value) Then
            mID_NATUREZA_DESPESA = ""
        Else
            mID_NATUREZA_DESPESA = mDset.Fields("ID_NATUREZA_DESPESA").Value
        End If
        If IsDBNull(mDset.Fields("ID_NATUREZA_DESPESA_DENOM").Value) Then
            mID_NATUREZA_DESPESA_DENOM = ""
        Else
            mID_NATUREZA_DESPESA_DENOM = mDset.Fields("ID_NATUREZA_DESPESA_DENOM").Value
        End If
        If IsDBNull(mDset.Fields("ID_DATA_EMISSAO").Value) Then
            mID_DATA_EMISSAO = ""
        Else
            mID_DATA_EMISSAO = mDset.Fields("ID_DATA_EMISSAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_DATA_VENCIMENTO").Value) Then
            mID_DATA_VENCIMENTO = ""
        Else
            mID_DATA_VENCIMENTO = mDset.Fields("ID_DATA_VENCIMENTO").Value
        End If
        If IsDBNull(mDset.Fields("ID_INVOICE").Value) Then
            mID_INVOICE = ""
        Else
            mID_INVOICE = mDset.Fields("ID_INVOICE").Value
        End If
        If IsDBNull(mDset.Fields("ID_STATUS_TITULO").Value) Then
            mID_STATUS_TITULO = ""
        Else
            mID_STATUS_TITULO = mDset.Fields("ID_STATUS_TITULO").Value
        End If
        If IsDBNull(mDset.Fields("ID_STATUS_TITULO_DENOMINACAO").Value) Then
            mID_STATUS_TITULO_DENOMINACAO = ""
        Else
            mID_STATUS_TITULO_DENOMINACAO = mDset.Fields("ID_STATUS_TITULO_DENOMINACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_LINHA").Value) Then
            mID_LINHA = ""
        Else
            mID_LINHA = mDset.Fields("ID_LINHA").Value
        End If
        If IsDBNull(mDset.Fields("ID_TIPO_FORNECEDOR").Value) Then
            mID_TIPO_FORNECEDOR = ""
        Else
            mID_TIPO_FORNECEDOR = mDset.Fields("ID_TIPO_FORNECEDOR").Value
        End If
        If IsDBNull(mDset.Fields("ID_FORNECEDOR_CODIGO").Value) Then
            mID_FORNECEDOR_CODIGO = ""
        Else
            mID_FORNECEDOR_CODIGO = mDset.Fields("ID_FORNECEDOR_CODIGO").Value
        End If
        If IsDBNull(mDset.Fields("ID_TIPO_PESSOA_COLABORADOR").Value) Then
            mID_TIPO_PESSOA_COLABORADOR = ""
        Else
            mID_TIPO_PESSOA_COLABORADOR = mDset.Fields("ID_TIPO_PESSOA_COLABORADOR").Value
        End If
        If IsDBNull(mDset.Fields("ID_MATRICULA_COLABORADOR").Value) Then
            mID_MATRICULA_COLABORADOR = ""
        Else
            mID_MATRICULA_COLABORADOR = mDset.Fields("ID_MATRICULA_COLABORADOR").Value
        End If
        If IsDBNull(mDset.Fields("ID_CPF_COLABORADOR").Value) Then
            mID_CPF_COLABORADOR = ""
        Else
            mID_CPF_COLABORADOR = mDset.Fields("ID_CPF_COLABORADOR").Value
        End If
        If IsDBNull(mDset.Fields("ID_SITUACAO_COLABORADOR").Value) Then
            mID_SITUACAO_COLABORADOR = ""
        Else
            mID_SITUACAO_COLABORADOR = mDset.Fields("ID_SITUACAO_COLABORADOR").Value
        End If
        If IsDBNull(mDset.Fields("ID_SIT_COLAB_DENOMINACAO").Value) Then
            mID_SIT_COLAB_DENOMINACAO = ""
        Else
            mID_SIT_COLAB_DENOMINACAO = mDset.Fields("ID_SIT_COLAB_DENOMINACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_RAZAO_SOCIAL_FORNECEDOR").Value) Then
            mID_RAZAO_SOCIAL_FORNECEDOR = ""
        Else
            mID_RAZAO_SOCIAL_FORNECEDOR = mDset.Fields("ID_RAZAO_SOCIAL_FORNECEDOR").Value
        End If
        If IsDBNull(mDset.Fields("ID_NATUREZA_LANCAMENTO").Value) Then
            mID_NATUREZA_LANCAMENTO = ""
        Else
            mID_NATUREZA_LANCAMENTO = mDset.Fields("ID_NATUREZA_LANCAMENTO").Value
        End If
        If IsDBNull(mDset.Fields("ID_CONTA_CONTABIL").Value) Then
            mID_CONTA_CONTABIL = ""
        Else
            mID_CONTA_CONTABIL = mDset.Fields("ID_CONTA_CONTABIL").Value
        End If
        If IsDBNull(mDset.Fields("ID_HISTORICO_CONTABIL").Value) Then
            mID_HISTORICO_CONTABIL = ""
        Else
            mID_HISTORICO_CONTABIL = mDset.Fields("ID_HISTORICO_CONTABIL").Value
        End If
        If IsDBNull(mDset.Fields("ID_CLASSE_FINANCEIRA_CODIGO").Value) Then
            mID_CLASSE_FINANCEIRA_CODIGO = ""
        Else
            mID_CLASSE_FINANCEIRA_CODIGO = mDset.Fields("ID_CLASSE_FINANCEIRA_CODIGO").Value
        End If
        If IsDBNull(mDset.Fields("ID_CENTRO_CUSTO_CODIGO").Value) Then
            mID_CENTRO_CUSTO_CODIGO = ""
        Else
            mID_CENTRO_CUSTO_CODIGO = mDset.Fields("ID_CENTRO_CUSTO_CODIGO").Value
        End If
        If IsDBNull(mDset.Fields("ID_CENTRO_CUSTO_DENOMINACAO").Value) Then
            mID_CENTRO_CUSTO_DENOMINACAO = ""
        Else
            mID_CENTRO_CUSTO_DENOMINACAO = mDset.Fields("ID_CENTRO_CUSTO_DENOMINACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_PATR_AFETACAO_CODIGO").Value) Then
            mID_PATR_AFETACAO_CODIGO = ""
        Else
            mID_PATR_AFETACAO_CODIGO = mDset.Fields("ID_PATR_AFETACAO_CODIGO").Value
        End If
        If IsDBNull(mDset.Fields("ID_MAOOBRA_CODIGO").Value) Then
            mID_MAOOBRA_CODIGO = ""
        Else
            mID_MAOOBRA_CODIGO = mDset.Fields("ID_MAOOBRA_CODIGO").Value
        End If
        If IsDBNull(mDset.Fields("ID_MAOOBRA_DENOMINACAO").Value) Then
            mID_MAOOBRA_DENOMINACAO = ""
        Else
            mID_MAOOBRA_DENOMINACAO = mDset.Fields("ID_MAOOBRA_DENOMINACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_TIME_CODIGO").Value) Then
            mID_TIME_CODIGO = ""
        Else
            mID_TIME_CODIGO = mDset.Fields("ID_TIME_CODIGO").Value
        End If
        If IsDBNull(mDset.Fields("ID_TIME_DENOMINACAO").Value) Then
            mID_TIME_DENOMINACAO = ""
        Else
            mID_TIME_DENOMINACAO = mDset.Fields("ID_TIME_DENOMINACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_PROJETO_CODIGO").Value) Then
            mID_PROJETO_CODIGO = ""
        Else
            mID_PROJETO_CODIGO = mDset.Fields("ID_PROJETO_CODIGO").Value
        End If
        If IsDBNull(mDset.Fields("ID_PROJETO_DENOMINACAO").Value) Then
            mID_PROJETO_DENOMINACAO = ""
        Else
            mID_PROJETO_DENOMINACAO = mDset.Fields("ID_PROJETO_DENOMINACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_PROJETO_ATIVIDADE_CODIGO").Value) Then
            mID_PROJETO_ATIVIDADE_CODIGO = ""
        Else
            mID_PROJETO_ATIVIDADE_CODIGO = mDset.Fields("ID_PROJETO_ATIVIDADE_CODIGO").Value
        End If
        If IsDBNull(mDset.Fields("ID_PROJETO_ATIVIDADE_DENOM").Value) Then
            mID_PROJETO_ATIVIDADE_DENOM = ""
        Else
            mID_PROJETO_ATIVIDADE_DENOM = mDset.Fields("ID_PROJETO_ATIVIDADE_DENOM").Value
        End If
        If IsDBNull(mDset.Fields("ID_VALOR").Value) Then
            mID_VALOR = ""
        Else
            ' Assigning the numeric column to a String field converts it through VB's implicit
            ' conversion, so ID_VALOR returns the amount as text.
            mID_VALOR = mDset.Fields("ID_VALOR").Value
        End If
        If IsDBNull(mDset.Fields("ID_MOEDA").Value) Then
            mID_MOEDA = ""
        Else
            mID_MOEDA = mDset.Fields("ID_MOEDA").Value
        End If
        If IsDBNull(mDset.Fields("ID_APROVADOR_CODIGO").Value) Then
            mID_APROVADOR_CODIGO = ""
        Else
            mID_APROVADOR_CODIGO = mDset.Fields("ID_APROVADOR_CODIGO").Value
        End If
        If IsDBNull(mDset.Fields("ID_APROVADOR_DENOMINACAO").Value) Then
            mID_APROVADOR_DENOMINACAO = ""
        Else
            mID_APROVADOR_DENOMINACAO = mDset.Fields("ID_APROVADOR_DENOMINACAO").Value
        End If
        If IsDBNull(mDset.Fields("ID_APROVADOR_EMAIL").Value) Then
            mID_APROVADOR_EMAIL = ""
        Else
            mID_APROVADOR_EMAIL = mDset.Fields("ID_APROVADOR_EMAIL").Value
        End If
        If IsDBNull(mDset.Fields("ID_USR_HUMANUS_GERADOR").Value) Then
            mID_USR_HUMANUS_GERADOR = ""
        Else
            mID_USR_HUMANUS_GERADOR = mDset.Fields("ID_USR_HUMANUS_GERADOR").Value
        End If
        If IsDBNull(mDset.Fields("ID_USR_HUMANUS_GERADOR_DENOM").Value) Then
            mID_USR_HUMANUS_GERADOR_DENOM = ""
        Else
            mID_USR_HUMANUS_GERADOR_DENOM = mDset.Fields("ID_USR_HUMANUS_GERADOR_DENOM").Value
        End If
        If IsDBNull(mDset.Fields("ID_USR_HUMANUS_GERADOR_EMAIL").Value) Then
            mID_USR_HUMANUS_GERADOR_EMAIL = ""
        Else
            mID_USR_HUMANUS_GERADOR_EMAIL = mDset.Fields("ID_USR_HUMANUS_GERADOR_EMAIL").Value
        End If
        If IsDBNull(mDset.Fields("ID_TEXTO_ERRO").Value) Then
            mID_TEXTO_ERRO = ""
        Else
            ' Concatenation with "" is used here instead of a plain assignment; the IsDBNull test
            ' above already covers the NULL case.
            mID_TEXTO_ERRO = "" & mDset.Fields("ID_TEXTO_ERRO").Value
        End If
        If IsDBNull(mDset.Fields("ID_DATA_SYSTEM").Value) Then
            mID_DATA_SYSTEM = ""
        Else
            mID_DATA_SYSTEM = mDset.Fields("ID_DATA_SYSTEM").Value
        End If

        ' Retorno 0 is set only after every column was copied; MontaSet and LeProximo depend on
        ' this to report a successful load.
        mRetorno = 0

        Exit Sub

Erro_MoveDados:
        ' The error description is shown in a message box before oErr reports the same error, so
        ' the user sees two messages for one failure.
        VBLibrary.VB6Methods.MsgBox6("PC 124 Lin.: " & Erl() & " Mens.:" & Err.Description, vbInformation, "Aviso")

        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MoveDados", 0)
        mRetorno = 2
    End Sub

    ' 15/10/07
    ' Exclui um registro da tabela
    Public Sub Exclui()
        ' Deletes by the current key fields with no prior lookup and no check on how many rows
        ' were removed. With TotalSet True the branch and line conditions are dropped, so every
        ' line of that title in every branch goes.
        On Error GoTo Erro_Exclui

        ' SQL de exclusão
        Dim cSQL As String

        ' Six columns are always in the WHERE clause; since BDConexao sets TotalSet True, a caller
        ' deleting a single line must assign TotalSet = False after the connection.
        cSQL = "DELETE FROM MOV_FINANCEIRO_DETALHE"
        cSQL = cSQL & " WHERE "
        cSQL = cSQL & " ID_DATA_GERACAO = @" & mID_DATA_GERACAO
        cSQL = cSQL & " AND ID_HORA_GERACAO =$[" & mID_HORA_GERACAO & "]"
        cSQL = cSQL & " AND ID_EMP_CODIGO_HUMANUS =$[" & mID_EMP_CODIGO_HUMANUS & "]"
        cSQL = cSQL & " AND ID_COMPETENCIA =$[" & mID_COMPETENCIA & "]"
        cSQL = cSQL & " AND ID_ESPECIE_PAGAMENTO =$[" & mID_ESPECIE_PAGAMENTO & "]"
        cSQL = cSQL & " AND ID_TITULO =$[" & mID_TITULO & "]"

        If mTotalSet = False Then
            cSQL = cSQL & " AND ID_FILIAL_CODIGO_HUMANUS =$[" & mID_FILIAL_CODIGO_HUMANUS & "]"
            cSQL = cSQL & " AND ID_LINHA =$[" & mID_LINHA & "]"
        End If

        'Traduz select para o banco de dados ativo
        With oSQL
            If .CR_Traduz(cSQL, False) Then
                ' Execute result is ignored since DELETE returns no rows; Retorno 0 below means
                ' the statement ran, not that a row existed.
                Call mCnx.Execute(.CR_SQLGerado)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: Exclui", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        ' Set only when Execute returned without error.
        mRetorno = 0

        Exit Sub

Erro_Exclui:
        ' Erro: Executa ação co base no tipo de erro ocorrido
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Exclui", 0)
        mRetorno = 2
    End Sub

    ' 19/09/07
    ' Executa um MoveNext no conjunto de resultados
    ' Caso o arquivo esteja no final, nada é carregado
    Public Sub LeProximo()
        ' Errors in this method are ignored and execution continues with the next statement;
        ' Retorno is set to 1 when there is no cursor or it reaches EOF, and otherwise by
        ' sMoveDados.
        On Error Resume Next
        ' Called before any MontaSet there is no cursor, so the result is the same as reaching the
        ' end.
        If mDset Is Nothing Then
            mRetorno = 1
            Exit Sub
        End If

        ' Verifica ESOF
        mDset.MoveNext()
        ' At the end the properties keep the last row's values and Retorno is 1, which callers use
        ' to stop their loop.
        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If
        ' Move dados do banco para as propriedades
        sMoveDados()
    End Sub

    Private Sub Class_Initialize_VB6()
    End Sub
    ''' <summary>
    ''' Sets the defaults every method relies on: no connection, no cursor, no lookup done, database
    ''' type -1, and "" in each String column field so unset values are sent as empty text.
    ''' mID_DATA_GERACAO, mID_ORDER_DTVENC, mID_UTL_ESPECIE, mTotalSet and mOrdemSet are not
    ''' assigned here and start at their type defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Inicialmente, o registro não existe
        mChaveExiste = False

        ' Inicialmente, não foi realizada a busca
        mBuscaChave = False

        ' Inicialmente, nao tem conexao
        mCnx = Nothing

        ' Inicialmente nao tem resultado para a query
        mDset = Nothing

        ' Banco de dados não foi setado
        mTipoBanco = -1

        ' Every String column field starts at "", so a query built before the caller sets a key
        ' field compares that column with empty text rather than failing on Nothing.
        mID_HORA_GERACAO = ""
        mID_EMP_CODIGO_HUMANUS = ""
        mID_EMP_RAZAO_SOC_HUMANUS = ""
        mID_EMP_COD_FIN_CONTABIL = ""
        mID_EMP_RAZAO_SOC_FIN_CONT = ""
        mID_EMP_SUP_FIN_CONTABIL = ""
        mID_FILIAL_CODIGO_HUMANUS = ""
        mID_FILIAL_DENOMINACAO_HUMANUS = ""
        mID_FILIAL_COD_FIN_CONTABIL = ""
        mID_FILIAL_SUP_FIN_CONTABIL = ""
        mID_COMPETENCIA = ""
        mID_ESPECIE_PAGAMENTO = ""
        mID_ESPECIE_PAGAMENTO_DENOM = ""
        mID_SIGLA_AREA = ""
        mID_SIGLA_PAGAMENTO = ""
        mID_TITULO = ""
        mID_SERIE = ""
        mID_CALENDARIO = ""
        mID_CALENDARIO_DENOMINACAO = ""
        mID_FLOUT = ""
        mID_FLOUT_SINAL = ""
        mID_FLOUT_A_P = ""
        mID_NATUREZA_DESPESA = ""
        mID_NATUREZA_DESPESA_DENOM = ""
        mID_DATA_EMISSAO = ""
        mID_DATA_VENCIMENTO = ""
        mID_INVOICE = ""
        mID_STATUS_TITULO = ""
        mID_STATUS_TITULO_DENOMINACAO = ""
        mID_LINHA = ""
        mID_TIPO_FORNECEDOR = ""
        mID_FORNECEDOR_CODIGO = ""
        mID_TIPO_PESSOA_COLABORADOR = ""
        mID_MATRICULA_COLABORADOR = ""
        mID_CPF_COLABORADOR = ""
        mID_SITUACAO_COLABORADOR = ""
        mID_SIT_COLAB_DENOMINACAO = ""
        mID_RAZAO_SOCIAL_FORNECEDOR = ""
        mID_NATUREZA_LANCAMENTO = ""
        mID_CONTA_CONTABIL = ""
        mID_CLASSE_FINANCEIRA_CODIGO = ""
        mID_CENTRO_CUSTO_CODIGO = ""
        mID_CENTRO_CUSTO_DENOMINACAO = ""
        mID_PATR_AFETACAO_CODIGO = ""
        mID_MAOOBRA_CODIGO = ""
        mID_MAOOBRA_DENOMINACAO = ""
        mID_TIME_CODIGO = ""
        mID_TIME_DENOMINACAO = ""
        mID_PROJETO_CODIGO = ""
        mID_PROJETO_DENOMINACAO = ""
        mID_PROJETO_ATIVIDADE_CODIGO = ""
        mID_PROJETO_ATIVIDADE_DENOM = ""
        mID_VALOR = ""
        mID_MOEDA = ""
        mID_APROVADOR_CODIGO = ""
        mID_APROVADOR_DENOMINACAO = ""
        mID_APROVADOR_EMAIL = ""
        mID_USR_HUMANUS_GERADOR = ""
        mID_USR_HUMANUS_GERADOR_DENOM = ""
        mID_USR_HUMANUS_GERADOR_EMAIL = ""
        mID_TEXTO_ERRO = ""
        mID_DATA_SYSTEM = ""

        ' Initialised separately from the other column fields, but with the same "" default.
        mID_HISTORICO_CONTABIL = ""
        Class_Initialize_VB6()
    End Sub


    ''' <summary>
    ''' Cleanup run by Dispose: errors are ignored, the cursor is closed if open, and both
    ''' references are dropped; the connection is not closed, only released by this object.
    ''' </summary>
    Private Sub Class_Terminate_VB6()
        ' Destroi objeto de comunicação
        ' e também a conexão
        On Error Resume Next
        Call sFechaDset()
        mDset = Nothing
        ' Only the reference is cleared; Close is not called on the connection.
        mCnx = Nothing
    End Sub

    ''' <summary>
    ''' Closes the cursor only when it exists and is not already closed, since ADODB raises an error
    ''' when Close is called on a closed recordset; callers clear the reference themselves
    ''' afterwards.
    ''' </summary>
    Private Sub sFechaDset()
        If Not mDset Is Nothing Then
            If mDset.State <> ADODB.ObjectStateEnum.adStateClosed Then mDset.Close()
        End If
    End Sub

#Region "IDisposable Support"
    ''' <summary>
    ''' Runs the cleanup once through Dispose(True); a second call finds mDset already Nothing and
    ''' does nothing further.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The disposing flag is not read; both True and False run the same cleanup through
    ''' Class_Terminate_VB6.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6()
    End Sub
#End Region

End Class
