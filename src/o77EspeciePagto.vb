' Reads, inserts, updates and deletes rows of FIN_ESPECIE_PAGTO for one CodEmpresa/CodEspecie key
' through an ADODB connection that the caller supplies. The private fields mirror the table's
' columns one for one: sMoveDados fills them from the current recordset row, and Salva writes them
' back. Every statement is built as text with string values wrapped as $[...] and numbers prefixed
' with %, then passed to CR77Lib.oSQL.CR_Traduz; CR_SQLGerado is executed only when CR_Traduz
' returns True. Callers set BDConexao and BDClasse first, then either MontaSet followed by
' repeated LeProximo to read rows, or BuscaChave followed by Salva to write one. Every public
' method reports its outcome in Retorno, and failures are shown through
' CR77Lib.oErr.CR_ExibeErros.
#Region "Imports"

Imports System
Imports VB = Microsoft.VisualBasic
Imports ADODB

#End Region

''' <summary>
''' Dispose routes to Class_Terminate_VB6, which closes the recordset this instance opened and drops
''' its references.
''' </summary>
Friend Class o77EspeciePagto
  Implements IDisposable


#Region "Atributos"
#End Region

  Private Const ctObj As String = "o77EspeciePagto"

  ''' <summary>
  ''' Set by the last BuscaChave to say whether the key row exists. Salva reads it to choose between
  ''' INSERT and UPDATE.
  ''' </summary>
  Private mChaveExiste As Boolean = False
  ''' <summary>
  ''' True only after a BuscaChave whose query actually ran. Salva refuses to run while it is False,
  ''' and it stays True until the next BuscaChave call, even across several Salva calls.
  ''' </summary>
  Private mBuscaChave As Boolean = False
  ''' <summary>
  ''' The caller's connection. Nothing in this class opens or closes it, and setting it through
  ''' BDConexao also forces mTotalSet to True.
  ''' </summary>
  Private mCnx As ADODB.Connection = Nothing
  ''' <summary>
  ''' Result set of the last MontaSet. LeProximo walks this cursor, and sMoveDados copies its
  ''' current row into the fields.
  ''' </summary>
  Private mDset As ADODB.Recordset = Nothing
  ''' <summary>
  ''' Status read through Retorno. 0 means success, 1 means no row or end of rows, 2 means failure,
  ''' and 15 means Salva was asked to insert a key that already exists.
  ''' </summary>
  Private mRetorno As Short
  ''' <summary>
  ''' Chooses the shape of MontaSet's query. True lists every especie of the company ordered by
  ''' CodEspecie; False fetches only the current CodEspecie. BDConexao sets this to True, so assign
  ''' TotalSet = False after the connection.
  ''' </summary>
  Private mTotalSet As Boolean
  Private mOrdemSet As Short
  ''' <summary>
  ''' -1 means BDClasse was never assigned, and both MontaSet and BuscaChave then stop with error
  ''' 1020. Apart from that check, nothing in this class reads the value.
  ''' </summary>
  Private mTipoBanco As Short = -1

  '-- Fields

  Private mCodEmpresa As String = ""
  Private mCodEspecie As String = ""
  Private mDenominacao As String = ""
  Private mHabilitado As Short
  Private mGeracaoTitulo As Short
  Private mCodFornecedor As String = ""
  Private mEmailpAprovador As Short
  Private mEmailpUsrHumanus As Short
  Private mCodAutPagto As String = ""
  Private mInicNroSeqTitulo As String = ""
  Private mCodFormaPagto As String = ""
  Private mCodSiglaAreaGeradora As String = ""
  Private mCodSiglaPagto As String = ""
  Private mCodSeriePagto As String = ""
  Private mCodNatDespesa As String = ""
  Private mCodMoeda As String = ""
  Private mFloutDtTitulo As Short
  Private mNroDiasFlout As Short
  Private mSinalFlout As Short
  Private mPagtoTitulo As Short
  Private mCodEmpresaPlanoContas As String = ""
  Private mCodPlanoContas As String = ""
  Private mCodContaEstruturaMestra As String = ""
  ''' <summary>
  ''' When True, MontaSet keeps only rows whose Habilitado is 0 or Null. It has no getter and is not
  ''' a column, so Salva never writes it.
  ''' </summary>
  Private mEspHabilitado As Boolean
  Private mCodStatusPagto As String = ""
  Private mGeraHeader As Short
  Private mUtilizaCalendario As Short
  Private mIdAnexoSimNaoDoc As Short

#Region "sGets/sSets das propriedades "
  Public Property CodEmpresa() As String
    Get
      CodEmpresa = mCodEmpresa
    End Get

    Set(ByVal pCodEmpresa As String)
      mCodEmpresa = pCodEmpresa
    End Set
  End Property

  Public Property CodEspecie() As String
    Get
      CodEspecie = mCodEspecie
    End Get

    Set(ByVal pCodEspecie As String)
      mCodEspecie = pCodEspecie
    End Set
  End Property
  Public Property Denominacao() As String
    Get
      Denominacao = mDenominacao
    End Get

    Set(ByVal pDenominacao As String)
      mDenominacao = pDenominacao
    End Set
  End Property

  ''' <summary>
  ''' Only filters MontaSet's query. Its value survives between calls until it is set again.
  ''' </summary>
  Public WriteOnly Property EspHabilitado() As Boolean
    Set(ByVal pEspHabilitado As Boolean)
      mEspHabilitado = pEspHabilitado
    End Set
  End Property
  Public Property Habilitado() As Short
    Get
      Habilitado = mHabilitado
    End Get

    Set(ByVal pHabilitado As Short)
      mHabilitado = pHabilitado
    End Set
  End Property
  Public Property GeraHeader() As Short
    Get
      GeraHeader = mGeraHeader
    End Get

    Set(ByVal pGeraHeader As Short)
      mGeraHeader = pGeraHeader
    End Set
  End Property
  Public Property GeracaoTitulo() As Short
    Get
      GeracaoTitulo = mGeracaoTitulo
    End Get

    Set(ByVal pGeracaoTitulo As Short)
      mGeracaoTitulo = pGeracaoTitulo
    End Set
  End Property
  Public Property IdAnexoSimNaoDoc() As Short
    Get
      IdAnexoSimNaoDoc = mIdAnexoSimNaoDoc
    End Get

    Set(ByVal pIdAnexoSimNaoDoc As Short)
      mIdAnexoSimNaoDoc = pIdAnexoSimNaoDoc
    End Set
  End Property
  Public Property CodFornecedor() As String
    Get
      CodFornecedor = mCodFornecedor
    End Get

    Set(ByVal pCodFornecedor As String)
      mCodFornecedor = pCodFornecedor
    End Set
  End Property
  Public Property EmailpAprovador() As Short
    Get
      EmailpAprovador = mEmailpAprovador
    End Get

    Set(ByVal pEmailpAprovador As Short)
      mEmailpAprovador = pEmailpAprovador
    End Set
  End Property
  Public Property EmailpUsrHumanus() As Short
    Get
      EmailpUsrHumanus = mEmailpUsrHumanus
    End Get

    Set(ByVal pEmailpUsrHumanus As Short)
      mEmailpUsrHumanus = pEmailpUsrHumanus
    End Set
  End Property
  Public Property CodAutPagto() As String
    Get
      CodAutPagto = mCodAutPagto
    End Get

    Set(ByVal pCodAutPagto As String)
      mCodAutPagto = pCodAutPagto
    End Set
  End Property
  Public Property CodStatusPagto() As String
    Get
      CodStatusPagto = mCodStatusPagto
    End Get

    Set(ByVal pCodStatusPagto As String)
      mCodStatusPagto = pCodStatusPagto
    End Set
  End Property
  Public Property InicNroSeqTitulo() As String
    Get
      InicNroSeqTitulo = mInicNroSeqTitulo
    End Get

    Set(ByVal pInicNroSeqTitulo As String)
      mInicNroSeqTitulo = pInicNroSeqTitulo
    End Set
  End Property
  Public Property CodFormaPagto() As String
    Get
      CodFormaPagto = mCodFormaPagto
    End Get

    Set(ByVal pCodFormaPagto As String)
      mCodFormaPagto = pCodFormaPagto
    End Set
  End Property
  Public Property CodSiglaAreaGeradora() As String
    Get
      CodSiglaAreaGeradora = mCodSiglaAreaGeradora
    End Get

    Set(ByVal pCodSiglaAreaGeradora As String)
      mCodSiglaAreaGeradora = pCodSiglaAreaGeradora
    End Set
  End Property
  Public Property CodSiglaPagto() As String
    Get
      CodSiglaPagto = mCodSiglaPagto
    End Get

    Set(ByVal pCodSiglaPagto As String)
      mCodSiglaPagto = pCodSiglaPagto
    End Set
  End Property
  Public Property CodSeriePagto() As String
    Get
      CodSeriePagto = mCodSeriePagto
    End Get

    Set(ByVal pCodSeriePagto As String)
      mCodSeriePagto = pCodSeriePagto
    End Set
  End Property
  Public Property CodNatDespesa() As String
    Get
      CodNatDespesa = mCodNatDespesa
    End Get

    Set(ByVal pCodNatDespesa As String)
      mCodNatDespesa = pCodNatDespesa
    End Set
  End Property
  Public Property CodMoeda() As String
    Get
      CodMoeda = mCodMoeda
    End Get

    Set(ByVal pCodMoeda As String)
      mCodMoeda = pCodMoeda
    End Set
  End Property
  Public Property FloutDtTitulo() As Short
    Get
      FloutDtTitulo = mFloutDtTitulo
    End Get

    Set(ByVal pFloutDtTitulo As Short)
      mFloutDtTitulo = pFloutDtTitulo
    End Set
  End Property
  Public Property UtilizaCalendario() As Short
    Get
      UtilizaCalendario = mUtilizaCalendario
    End Get

    Set(ByVal pUtilizaCalendario As Short)
      mUtilizaCalendario = pUtilizaCalendario
    End Set
  End Property
  Public Property NroDiasFlout() As Short
    Get
      NroDiasFlout = mNroDiasFlout
    End Get

    Set(ByVal pNroDiasFlout As Short)
      mNroDiasFlout = pNroDiasFlout
    End Set
  End Property
  Public Property SinalFlout() As Short
    Get
      SinalFlout = mSinalFlout
    End Get

    Set(ByVal pSinalFlout As Short)
      mSinalFlout = pSinalFlout
    End Set
  End Property
  Public Property PagtoTitulo() As Short
    Get
      PagtoTitulo = mPagtoTitulo
    End Get

    Set(ByVal pPagtoTitulo As Short)
      mPagtoTitulo = pPagtoTitulo
    End Set
  End Property
  Public Property CodEmpresaPlanoContas() As String
    Get
      CodEmpresaPlanoContas = mCodEmpresaPlanoContas
    End Get

    Set(ByVal pCodEmpresaPlanoContas As String)
      mCodEmpresaPlanoContas = pCodEmpresaPlanoContas
    End Set
  End Property
  Public Property CodPlanoContas() As String
    Get
      CodPlanoContas = mCodPlanoContas
    End Get

    Set(ByVal pCodPlanoContas As String)
      mCodPlanoContas = pCodPlanoContas
    End Set
  End Property
  Public Property CodContaEstruturaMestra() As String
    Get
      CodContaEstruturaMestra = mCodContaEstruturaMestra
    End Get

    Set(ByVal pCodContaEstruturaMestra As String)
      mCodContaEstruturaMestra = pCodContaEstruturaMestra
    End Set
  End Property
#End Region

  '----------------------------------------------------------------------------------------
  Public Property BDConexao() As ADODB.Connection
    Get
      BDConexao = mCnx
    End Get

    Set(ByVal pcnx As ADODB.Connection)
      ' Assigning a connection also switches MontaSet to list-all mode. Setting TotalSet
      ' afterwards overrides that.
      mCnx = pcnx
      mTotalSet = True
    End Set
  End Property

  Public ReadOnly Property Retorno() As Short
    Get
      Retorno = mRetorno
    End Get
  End Property

  Public WriteOnly Property TotalSet() As Boolean
    Set(ByVal pTotalSet As Boolean)
      mTotalSet = pTotalSet
    End Set
  End Property

  ''' <summary>
  ''' Stored only so that MontaSet and BuscaChave can reject the -1 default.
  ''' </summary>
  Public WriteOnly Property BDClasse() As Short
    Set(ByVal pClasseBanco As Short)
      mTipoBanco = pClasseBanco
    End Set
  End Property

  Public WriteOnly Property OrdemSet() As Short
    Set(ByVal pOrdemSet As Short)
      mOrdemSet = pOrdemSet
    End Set
  End Property

  '----------------------------------------------------------------------------------------
  Public Sub MontaSet()
    '-- monta o dataset com todos os campos e dados
    '--
    On Error GoTo TrataErro

    Dim SQLExec As String = ""

    ' Both prerequisites are checked before the old recordset is touched, so a rejected call
    ' leaves the previous mDset and the field values as they were.
    If mCnx Is Nothing Then
      CR77Lib.oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSet", 1)
      mRetorno = 2
      Exit Sub
    End If
    If mTipoBanco = -1 Then
      CR77Lib.oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSet", 1)
      mRetorno = 2
      Exit Sub
    End If

    ' Closes the previous recordset before it is replaced, so calling MontaSet again does not
    ' leave an earlier cursor open.
    If Not mDset Is Nothing AndAlso mDset.State <> ObjectStateEnum.adStateClosed Then mDset.Close()
    mDset = Nothing
    mDset = New ADODB.Recordset()

    ' With CodEmpresa 01, EspHabilitado True and the list mode on, this builds SELECT * FROM
    ' FIN_ESPECIE_PAGTO WHERE CodEmpresa =$[01] AND (Habilitado =%0 or Habilitado is Null) ORDER
    ' BY CodEspecie.
    SQLExec = "SELECT * FROM FIN_ESPECIE_PAGTO"
    SQLExec = SQLExec & " WHERE "

    SQLExec = SQLExec & " CodEmpresa =$[" & mCodEmpresa & "]"

    If mEspHabilitado Then
      SQLExec = SQLExec & " AND (Habilitado =%0 or Habilitado is Null)"
    End If

    If Not mTotalSet Then

      ' In single-key mode there is no ORDER BY, and the key comes from whatever CodEspecie holds
      ' at this moment.
      SQLExec = SQLExec & " AND CodEspecie =$[" & mCodEspecie & "]"

    Else
      SQLExec = SQLExec & " ORDER BY CodEspecie"

    End If

    With CR77Lib.oSQL
      ' When the translation fails, error 1019 shows CR_MsgErro together with the generated text,
      ' and Retorno becomes 2. mDset is then an empty, unopened Recordset.
      If .CR_Traduz(SQLExec, False) Then
        mDset = mCnx.Execute(.CR_SQLGerado, , 0)
      Else
        CR77Lib.oErr.CR_ExibeErros(1019, .CR_MsgErro & VB.vbCrLf & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
        mRetorno = 2
        Exit Sub
      End If
    End With

    ' When no row matches, Retorno becomes 1 and every field keeps its earlier value, so callers
    ' must test Retorno before reading the properties.
    If mDset.EOF Then
      mRetorno = 1
      Exit Sub
    Else
      ' Copies the first row into the fields and sets Retorno to 0 on success. Later rows are
      ' reached through LeProximo.
      sMoveDados()
    End If

    Exit Sub

TrataErro:
    ' Any runtime error, including one from Execute, is reported and turns into Retorno 2.
    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)

    mRetorno = 2
  End Sub
  '-----------------------------------------------------------------

  '-- Cut -------------------------------------------------------------------------------
  Public Function BuscaChave() As Boolean
    '--
    On Error GoTo TrataErro

    Dim SQLExec As String = ""
    Dim vBDSet As ADODB.Recordset
    ' Both flags are cleared before any check, so a rejected or failed lookup also blocks a
    ' following Salva.
    mBuscaChave = False
    BuscaChave = False

    ' An early exit here reports the error and returns False without changing Retorno.
    If mCnx Is Nothing Then
      CR77Lib.oErr.CR_ExibeErros(1002, "", vbCritical, "Método: BuscaChave", 1)
      Exit Function
    End If
    If mTipoBanco = -1 Then
      CR77Lib.oErr.CR_ExibeErros(1020, "", vbCritical, "Método: BuscaChave", 1)
      Exit Function
    End If

    SQLExec = "SELECT * FROM FIN_ESPECIE_PAGTO"
    SQLExec = SQLExec & " WHERE "

    SQLExec = SQLExec & " CodEmpresa =$[" & mCodEmpresa & "]"
    SQLExec = SQLExec & " AND CodEspecie =$[" & mCodEspecie & "]"


    With CR77Lib.oSQL
      If .CR_Traduz(SQLExec, False) Then
        ' The rows go into a local recordset and are used only for the EOF test, so the cursor
        ' that MontaSet opened is not disturbed.
        vBDSet = mCnx.Execute(.CR_SQLGerado, , 0)
      Else
        CR77Lib.oErr.CR_ExibeErros(1019, .CR_MsgErro & VB.vbCrLf & .CR_SQLGerado, vbCritical, "Método: BuscaChave", 0)
        ' vBDSet is still Nothing on this path, so the cleanup at Sair closes nothing.
        GoTo Sair
      End If
    End With

    If vBDSet.EOF Then
      mChaveExiste = False
      BuscaChave = False
    Else
      mChaveExiste = True
      BuscaChave = True

    End If

    ' Reached only after the query ran. This is the flag Salva requires, whatever the lookup
    ' found.
    mBuscaChave = True

Sair:
    ' Both the normal path and the error handler end here, so the temporary recordset is closed
    ' either way.
    If Not vBDSet Is Nothing AndAlso vBDSet.State <> ObjectStateEnum.adStateClosed Then vBDSet.Close()
    vBDSet = Nothing

    Exit Function

TrataErro:
    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: BuscaChave", 0)
    mBuscaChave = False
    BuscaChave = False

    ' Resuming at Sair releases the local recordset after an error.
    Resume Sair

  End Function
  '--------------------------------------------------------------------------------------
  '-- Cut -------------------------------------------------------------------------------
  Public Sub Salva(ByVal pModo As Short)
    '--
    On Error GoTo TrataErro

    Dim SQLExec As String = ""
    Dim pInclusao As Short

    ' Without a completed lookup, Salva shows error 1024 and writes nothing.
    If Not mBuscaChave Then
      CR77Lib.oErr.CR_ExibeErros(1024, "", vbCritical, "Método: Salva", 1)
      mRetorno = 2
      Exit Sub
    End If

    ' Key absent with pModo 1 inserts. Key absent with another mode returns 2 without a message.
    ' Key present with pModo 1 returns 15. Key present with another mode updates. For example, an
    ' existing key with pModo 2 leads to the UPDATE.
    If Not mChaveExiste Then
      If pModo = 1 Then
        pInclusao = 1
      Else
        mRetorno = 2
        Exit Sub
      End If
    Else
      If pModo = 1 Then
        mRetorno = 15
        Exit Sub
      Else
        pInclusao = 0
      End If
    End If

' Target of the retry in the error handler. pInclusao is kept, so a retry rebuilds the same kind
' of statement from the current field values.
MontaSQL:
    If pInclusao = 1 Then

      ' The 27 column names here and the 27 values after VALUES must stay in the same order,
      ' because values are matched to columns by position.
      SQLExec = "INSERT INTO FIN_ESPECIE_PAGTO("
      SQLExec = SQLExec & "CodEmpresa,"
      SQLExec = SQLExec & "CodEspecie,"
      SQLExec = SQLExec & "Denominacao,"
      SQLExec = SQLExec & "Habilitado,"
      SQLExec = SQLExec & "GeracaoTitulo,"
      SQLExec = SQLExec & "CodFornecedor,"
      SQLExec = SQLExec & "EmailpAprovador,"
      SQLExec = SQLExec & "EmailpUsrHumanus,"
      SQLExec = SQLExec & "CodAutPagto,"
      SQLExec = SQLExec & "InicNroSeqTitulo,"
      SQLExec = SQLExec & "CodFormaPagto,"
      SQLExec = SQLExec & "CodSiglaAreaGeradora,"
      SQLExec = SQLExec & "CodSiglaPagto,"
      SQLExec = SQLExec & "CodSeriePagto,"
      SQLExec = SQLExec & "CodNatDespesa,"
      SQLExec = SQLExec & "CodMoeda,"
      SQLExec = SQLExec & "CodStatusPagto,"
      SQLExec = SQLExec & "FloutDtTitulo,"
      SQLExec = SQLExec & "NroDiasFlout,"
      SQLExec = SQLExec & "SinalFlout,"
      SQLExec = SQLExec & "PagtoTitulo,"
      SQLExec = SQLExec & "CodEmpresaPlanoContas,"
      SQLExec = SQLExec & "CodPlanoContas,"
      SQLExec = SQLExec & "CodContaEstruturaMestra, GeraHeader, UtilizaCalendario, IdAnexoSimNaoDoc)"

      SQLExec = SQLExec & " VALUES ("

      SQLExec = SQLExec & "$[" & mCodEmpresa & "],"
      SQLExec = SQLExec & "$[" & mCodEspecie & "],"
      SQLExec = SQLExec & "$[" & mDenominacao & "],"
      ' Short fields are concatenated as decimal text after %. A negative value such as -1
      ' therefore becomes %-1.
      SQLExec = SQLExec & "%" & mHabilitado & ","
      SQLExec = SQLExec & "%" & mGeracaoTitulo & ","
      SQLExec = SQLExec & "$[" & mCodFornecedor & "],"
      SQLExec = SQLExec & "%" & mEmailpAprovador & ","
      SQLExec = SQLExec & "%" & mEmailpUsrHumanus & ","
      SQLExec = SQLExec & "$[" & mCodAutPagto & "],"
      SQLExec = SQLExec & "$[" & mInicNroSeqTitulo & "],"
      SQLExec = SQLExec & "$[" & mCodFormaPagto & "],"
      SQLExec = SQLExec & "$[" & mCodSiglaAreaGeradora & "],"
      SQLExec = SQLExec & "$[" & mCodSiglaPagto & "],"
      SQLExec = SQLExec & "$[" & mCodSeriePagto & "],"
      SQLExec = SQLExec & "$[" & mCodNatDespesa & "],"
      SQLExec = SQLExec & "$[" & mCodMoeda & "],"
      SQLExec = SQLExec & "$[" & mCodStatusPagto & "],"
      SQLExec = SQLExec & "%" & mFloutDtTitulo & ","
      SQLExec = SQLExec & "%" & mNroDiasFlout & ","
      SQLExec = SQLExec & "%" & mSinalFlout & ","
      SQLExec = SQLExec & "%" & mPagtoTitulo & ","
      SQLExec = SQLExec & "$[" & mCodEmpresaPlanoContas & "],"
      SQLExec = SQLExec & "$[" & mCodPlanoContas & "],"
      SQLExec = SQLExec & "$[" & mCodContaEstruturaMestra & "],"
      SQLExec = SQLExec & "%" & mGeraHeader & ","
      SQLExec = SQLExec & "%" & mUtilizaCalendario & ","
      SQLExec = SQLExec & "%" & mIdAnexoSimNaoDoc & ")"

    Else

      ' Every non-key column is overwritten from the fields. CodEmpresa and CodEspecie appear only
      ' in the WHERE clause, so Salva cannot change a row's key.
      SQLExec = "UPDATE FIN_ESPECIE_PAGTO SET "
      SQLExec = SQLExec & "Denominacao =$[" & mDenominacao & "],"
      SQLExec = SQLExec & "Habilitado = %" & mHabilitado & ","
      SQLExec = SQLExec & "GeracaoTitulo = %" & mGeracaoTitulo & ","
      SQLExec = SQLExec & "CodFornecedor =$[" & mCodFornecedor & "],"
      SQLExec = SQLExec & "EmailpAprovador = %" & mEmailpAprovador & ","
      SQLExec = SQLExec & "EmailpUsrHumanus = %" & mEmailpUsrHumanus & ","
      SQLExec = SQLExec & "CodAutPagto =$[" & mCodAutPagto & "],"
      SQLExec = SQLExec & "InicNroSeqTitulo =$[" & mInicNroSeqTitulo & "],"
      SQLExec = SQLExec & "CodFormaPagto =$[" & mCodFormaPagto & "],"
      SQLExec = SQLExec & "CodSiglaAreaGeradora =$[" & mCodSiglaAreaGeradora & "],"
      SQLExec = SQLExec & "CodSiglaPagto =$[" & mCodSiglaPagto & "],"
      SQLExec = SQLExec & "CodSeriePagto =$[" & mCodSeriePagto & "],"
      SQLExec = SQLExec & "CodNatDespesa =$[" & mCodNatDespesa & "],"
      SQLExec = SQLExec & "CodMoeda =$[" & mCodMoeda & "],"
      SQLExec = SQLExec & "CodStatusPagto =$[" & mCodStatusPagto & "],"
      SQLExec = SQLExec & "FloutDtTitulo = %" & mFloutDtTitulo & ","
      SQLExec = SQLExec & "NroDiasFlout = %" & mNroDiasFlout & ","
      SQLExec = SQLExec & "SinalFlout = %" & mSinalFlout & ","
      SQLExec = SQLExec & "PagtoTitulo = %" & mPagtoTitulo & ","
      SQLExec = SQLExec & "CodEmpresaPlanoContas =$[" & mCodEmpresaPlanoContas & "],"
      SQLExec = SQLExec & "CodPlanoContas =$[" & mCodPlanoContas & "],"
      SQLExec = SQLExec & "CodContaEstruturaMestra =$[" & mCodContaEstruturaMestra & "],"
      SQLExec = SQLExec & "GeraHeader = %" & mGeraHeader & ","
      SQLExec = SQLExec & "UtilizaCalendario = %" & mUtilizaCalendario & ","
      SQLExec = SQLExec & "IdAnexoSimNaoDoc = %" & mIdAnexoSimNaoDoc
      SQLExec = SQLExec & " WHERE "
      SQLExec = SQLExec & " CodEmpresa =$[" & mCodEmpresa & "]"
      SQLExec = SQLExec & " AND CodEspecie =$[" & mCodEspecie & "]"

    End If

    With CR77Lib.oSQL
      If .CR_Traduz(SQLExec, False) Then
        ' Run without reading back any rows. Success is judged only by the absence of an error.
        mCnx.Execute(.CR_SQLGerado)
      Else
        CR77Lib.oErr.CR_ExibeErros(1019, .CR_MsgErro & VB.vbCrLf & .CR_SQLGerado, vbCritical, "Método: Salva", 0)
        mRetorno = 2
        Exit Sub
      End If
    End With

    ' Set only after the statement has executed. Every earlier exit leaves 2 or 15.
    mRetorno = 0

Sair:
    Exit Sub

TrataErro:

    ' An answer of 4 retries from MontaSQL. Any other answer leaves Retorno 2.
    Select Case CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Salva", 0)

      Case 4
        ' Resuming at MontaSQL rebuilds the text and executes it again, so the prompt can appear
        ' repeatedly until another answer is given.
        Resume MontaSQL
      Case Else
    End Select

    mRetorno = 2

    Resume Sair

  End Sub
  '--------------------------------------------------------------------------------------

  '-- MoveDados -------------------------------------------------------------------------
  Private Sub sMoveDados()
    On Error GoTo TrataErro


    If mDset Is Nothing Then
      mRetorno = 1
      Exit Sub
    ElseIf mDset.EOF Then
      mRetorno = 1
      Exit Sub
    End If

    ' In every column block below, Null becomes an empty string for a text field or 0 for a Short
    ' field. Any other value is converted implicitly on assignment.
    If IsDBNull(mDset.Fields("CodEmpresa").Value) Then
      mCodEmpresa = ""
    Else
      mCodEmpresa = mDset.Fields("CodEmpresa").Value
    End If
    If IsDBNull(mDset.Fields("CodEspecie").Value) Then
      mCodEspecie = ""
    Else
      mCodEspecie = mDset.Fields("CodEspecie").Value
    End If
    If IsDBNull(mDset.Fields("Denominacao").Value) Then
      mDenominacao = ""
    Else
      mDenominacao = mDset.Fields("Denominacao").Value
    End If
    If IsDBNull(mDset.Fields("Habilitado").Value) Then
      mHabilitado = 0
    Else
      ' A value that cannot convert to Short raises an error that TrataErro turns into Retorno 2.
      ' Fields assigned before that column already hold the new row's values, while the rest keep
      ' the old ones.
      mHabilitado = mDset.Fields("Habilitado").Value
    End If
    If IsDBNull(mDset.Fields("GeracaoTitulo").Value) Then
      mGeracaoTitulo = 0
    Else
      mGeracaoTitulo = mDset.Fields("GeracaoTitulo").Value
    End If
    If IsDBNull(mDset.Fields("CodFornecedor").Value) Then
      mCodFornecedor = ""
    Else
      mCodFornecedor = mDset.Fields("CodFornecedor").Value
    End If
    If IsDBNull(mDset.Fields("EmailpAprovador").Value) Then
      mEmailpAprovador = 0
    Else
      mEmailpAprovador = mDset.Fields("EmailpAprovador").Value
    End If
    If IsDBNull(mDset.Fields("EmailpUsrHumanus").Value) Then
      mEmailpUsrHumanus = 0
    Else
      mEmailpUsrHumanus = mDset.Fields("EmailpUsrHumanus").Value
    End If
    If IsDBNull(mDset.Fields("CodAutPagto").Value) Then
      mCodAutPagto = ""
    Else
      mCodAutPagto = mDset.Fields("CodAutPagto").Value
    End If
    If IsDBNull(mDset.Fields("InicNroSeqTitulo").Value) Then
      mInicNroSeqTitulo = ""
    Else
      mInicNroSeqTitulo = mDset.Fields("InicNroSeqTitulo").Value
    End If
    If IsDBNull(mDset.Fields("CodFormaPagto").Value) Then
      mCodFormaPagto = ""
    Else
      mCodFormaPagto = mDset.Fields("CodFormaPagto").Value
    End If
    If IsDBNull(mDset.Fields("CodSiglaAreaGeradora").Value) Then
      mCodSiglaAreaGeradora = ""
    Else
      mCodSiglaAreaGeradora = mDset.Fields("CodSiglaAreaGeradora").Value
    End If
    If IsDBNull(mDset.Fields("CodSiglaPagto").Value) Then
      mCodSiglaPagto = ""
    Else
      mCodSiglaPagto = mDset.Fields("CodSiglaPagto").Value
    End If
    If IsDBNull(mDset.Fields("CodSeriePagto").Value) Then
      mCodSeriePagto = ""
    Else
      mCodSeriePagto = mDset.Fields("CodSeriePagto").Value
    End If
    If IsDBNull(mDset.Fields("CodNatDespesa").Value) Then
      mCodNatDespesa = ""
    Else
      mCodNatDespesa = mDset.Fields("CodNatDespesa").Value
    End If
    If IsDBNull(mDset.Fields("CodMoeda").Value) Then
      mCodMoeda = ""
    Else
      mCodMoeda = mDset.Fields("CodMoeda").Value
    End If
    If IsDBNull(mDset.Fields("CodStatusPagto").Value) Then
      mCodStatusPagto = ""
    Else
      mCodStatusPagto = mDset.Fields("CodStatusPagto").Value
    End If
    If IsDBNull(mDset.Fields("FloutDtTitulo").Value) Then
      mFloutDtTitulo = 0
    Else
      mFloutDtTitulo = mDset.Fields("FloutDtTitulo").Value
    End If
    If IsDBNull(mDset.Fields("NroDiasFlout").Value) Then
      mNroDiasFlout = 0
    Else
      mNroDiasFlout = mDset.Fields("NroDiasFlout").Value
    End If
    If IsDBNull(mDset.Fields("SinalFlout").Value) Then
      mSinalFlout = 0
    Else
      mSinalFlout = mDset.Fields("SinalFlout").Value
    End If
    If IsDBNull(mDset.Fields("PagtoTitulo").Value) Then
      mPagtoTitulo = 0
    Else
      mPagtoTitulo = mDset.Fields("PagtoTitulo").Value
    End If
    If IsDBNull(mDset.Fields("CodEmpresaPlanoContas").Value) Then
      mCodEmpresaPlanoContas = ""
    Else
      mCodEmpresaPlanoContas = mDset.Fields("CodEmpresaPlanoContas").Value
    End If
    If IsDBNull(mDset.Fields("CodPlanoContas").Value) Then
      mCodPlanoContas = ""
    Else
      mCodPlanoContas = mDset.Fields("CodPlanoContas").Value
    End If
    If IsDBNull(mDset.Fields("CodContaEstruturaMestra").Value) Then
      mCodContaEstruturaMestra = ""
    Else
      mCodContaEstruturaMestra = mDset.Fields("CodContaEstruturaMestra").Value
    End If
    If IsDBNull(mDset.Fields("GeraHeader").Value) Then
      mGeraHeader = 0
    Else
      mGeraHeader = mDset.Fields("GeraHeader").Value
    End If
    If IsDBNull(mDset.Fields("UtilizaCalendario").Value) Then
      mUtilizaCalendario = 0
    Else
      mUtilizaCalendario = mDset.Fields("UtilizaCalendario").Value
    End If
    If IsDBNull(mDset.Fields("IdAnexoSimNaoDoc").Value) Then
      mIdAnexoSimNaoDoc = 0
    Else
      mIdAnexoSimNaoDoc = mDset.Fields("IdAnexoSimNaoDoc").Value
    End If

    ' Reached only when every column has been copied.
    mRetorno = 0

Sair:

    Exit Sub


TrataErro:

    ' A missing column name also lands here, because Fields() raises an error for an unknown name.
    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MoveDados", 0)

    mRetorno = 2

  End Sub
  '--------------------------------------------------------------------------------------

  '-- Cut -------------------------------------------------------------------------------
  Public Sub Exclui()
    '--
    On Error GoTo TrataErro

    Dim SQLExec As String = ""

    ' There is no connection check here. With no connection, Execute raises an error and TrataErro
    ' sets Retorno 2.
    SQLExec = "DELETE FROM FIN_ESPECIE_PAGTO"
    SQLExec = SQLExec & " WHERE "
    SQLExec = SQLExec & " CodEmpresa =$[" & mCodEmpresa & "]"
    SQLExec = SQLExec & " AND CodEspecie =$[" & mCodEspecie & "]"


    With CR77Lib.oSQL
      If .CR_Traduz(SQLExec, False) Then
        mCnx.Execute(.CR_SQLGerado)
      Else
        CR77Lib.oErr.CR_ExibeErros(1019, .CR_MsgErro & VB.vbCrLf & .CR_SQLGerado, vbCritical, "Método: Exclui", 0)
        mRetorno = 2
        Exit Sub
      End If
    End With

    ' This second statement runs only after the first delete has already executed. A failure here
    ' returns 2 with the FIN_ESPECIE_PAGTO row already gone.
    SQLExec = "DELETE FROM FIN_ESPECIE_PAGTO_FOLHA"
    SQLExec = SQLExec & " WHERE "
    SQLExec = SQLExec & " CodEmpresa =$[" & mCodEmpresa & "]"
    SQLExec = SQLExec & " AND CodEspecie =$[" & mCodEspecie & "]"

    With CR77Lib.oSQL
      If .CR_Traduz(SQLExec, False) Then
        mCnx.Execute(.CR_SQLGerado)
      Else
        CR77Lib.oErr.CR_ExibeErros(1019, .CR_MsgErro & VB.vbCrLf & .CR_SQLGerado, vbCritical, "Método: Exclui", 0)
        mRetorno = 2
        Exit Sub
      End If
    End With

Sair:

    ' Reached only by falling through after both deletes succeed.
    mRetorno = 0

    Exit Sub

TrataErro:

    CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Exclui", 0)

    mRetorno = 2

  End Sub
  '--------------------------------------------------------------------------------------

  '-- Cut -------------------------------------------------------------------------------
  Public Sub LeProximo()

    '--
    On Error Resume Next

    If mDset Is Nothing Then
      mRetorno = 1
      Exit Sub
    End If

    mDset.MoveNext()
    ' Past the last row, Retorno becomes 1 and the fields keep the last row's values.
    If mDset.EOF Then
      mRetorno = 1
      Exit Sub
    Else
      sMoveDados()
    End If

  End Sub
  '--------------------------------------------------------------------------------------

  '-- cut -------------------------------------------------------------------------------
  Private Sub Class_Initialize_VB6()

  End Sub
  '--------------------------------------------------------------------------------------

  '-- cut -------------------------------------------------------------------------------
  Private Sub Class_Terminate_VB6()
    '--
    On Error Resume Next

    ' The recordset is closed and the references are dropped. The caller's connection is not
    ' closed here.
    If Not mDset Is Nothing AndAlso mDset.State <> ObjectStateEnum.adStateClosed Then mDset.Close()
    mDset = Nothing
    mCnx = Nothing

  End Sub
  '--------------------------------------------------------------------------------------
#Region "Construtores adicionados"
  Public Sub New()
    MyBase.New()
    ' The initializer is empty, so a new instance starts with the field defaults: mTipoBanco -1,
    ' empty strings and zeroed numbers.
    Class_Initialize_VB6()
  End Sub
#End Region
#Region "IDisposable Support"

  Public Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

  ''' <summary>
  ''' The disposing flag is ignored, so both paths run the same cleanup. The recordset is closed and
  ''' the references are dropped while the caller's connection stays open.
  ''' </summary>
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    Class_Terminate_VB6()
  End Sub

#End Region
End Class
