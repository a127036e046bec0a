' Maps rows of GRUPAMENTO_CONTABILIZACAO, joined with CONTA_ESTRUTURA and GRUPAMENTO, onto
' properties, and writes them back through an ADODB connection that the caller supplies in BD. A
' caller sets the key properties and calls MontaSet or MontaSet2 to open a recordset, which loads
' the first row through sMoveDados, then calls LeProximo to walk the remaining rows. Salva and
' Exclui act on the single row named by the current key properties. Every operation reports
' through Retorno instead of throwing: 0 for success, 1 for no row, 2 for an error, plus the codes
' Salva sets. Assigning BD switches reads into listing mode, so TotalSet must be set False
' afterwards to fetch one row.
Option Strict Off
Option Explicit On

Imports ADODB
Class o77GrupoContabil
  Implements IDisposable
  ''' <summary>
  ''' Supplied by the caller through BD; disposal closes only the recordset, so the connection stays
  ''' with the caller.
  ''' </summary>
  Private mvarCn As Connection = Nothing
  ''' <summary>
  ''' Open result of the last MontaSet or MontaSet2; LeProximo advances it and sMoveDados reads its
  ''' current row, and each new query closes the previous one first.
  ''' </summary>
  Private mvarDset As Recordset = Nothing
  ''' <summary>
  ''' Status of the last call: 0 success, 1 no row or end of data, 2 error, and 15 or 45 from Salva.
  ''' </summary>
  Private mvarRetorno As Short
  ''' <summary>
  ''' True lists every subgroup of the group ordered for display; False narrows the read to one
  ''' master account. Setting BD forces it to True.
  ''' </summary>
  Private mvarTotalSet As Boolean
  Private mvarTipoBanco As Short

  ''' <summary>
  ''' Key fields of GRUPAMENTO_CONTABILIZACAO: they filter reads and identify the row for Salva and
  ''' Exclui. sMoveDados overwrites them with each loaded row, so after a read they point at the
  ''' current row.
  ''' </summary>
  Private mgcoCodEmpresa As String = ""
  Private mgcoCodGrupo As Short
  Private mgcoCodSubGrupo As Short
  Private mgcoCodPlanoContas As String = ""
  Private mgcoCodContaEstrutMestra As String = ""
  Private mgcoPercentual As Double
  Private mgcoReserva As String = ""

  ''' <summary>
  ''' Company code applied to CONTA_ESTRUTURA, kept apart from the grouping's company; it is only a
  ''' query filter and is never reloaded from a row.
  ''' </summary>
  Private mcstCodEmpresa As String = ""
  ''' <summary>
  ''' These three and mgsgDenomGrupamento are filled only from the joined tables, are read-only to
  ''' callers and are never saved.
  ''' </summary>
  Private mcstNatureza As String = ""
  Private mcstDenominacao As String = ""
  Private mgsgDenomGrupamento As String = ""


  Public WriteOnly Property CstCodEmpresa() As String
    Set(ByVal Value As String)
      mcstCodEmpresa = Value
    End Set
  End Property
  Public Property CodEmpresa() As String
    Get
      CodEmpresa = mgcoCodEmpresa
    End Get
    Set(ByVal Value As String)
      mgcoCodEmpresa = Value
    End Set
  End Property
  Public Property CodGrupo() As Short
    Get
      CodGrupo = mgcoCodGrupo
    End Get
    Set(ByVal Value As Short)
      mgcoCodGrupo = Value
    End Set
  End Property
  Public Property CodSubGrupo() As Short
    Get
      CodSubGrupo = mgcoCodSubGrupo
    End Get
    Set(ByVal Value As Short)
      mgcoCodSubGrupo = Value
    End Set
  End Property
  Public Property CodPlanoContas() As String
    Get
      CodPlanoContas = mgcoCodPlanoContas
    End Get
    Set(ByVal Value As String)
      mgcoCodPlanoContas = Value
    End Set
  End Property
  Public Property CodContaEstrutMestra() As String
    Get
      CodContaEstrutMestra = mgcoCodContaEstrutMestra
    End Get
    Set(ByVal Value As String)
      mgcoCodContaEstrutMestra = Value
    End Set
  End Property
  Public ReadOnly Property Denominacao() As String
    Get
      Denominacao = mcstDenominacao
    End Get
  End Property
  Public ReadOnly Property DenomGrupamento() As String
    Get
      DenomGrupamento = mgsgDenomGrupamento
    End Get
  End Property
  Public Property Percentual() As Double
    Get
      Percentual = mgcoPercentual
    End Get
    Set(ByVal Value As Double)
      mgcoPercentual = Value
    End Set
  End Property
  Public ReadOnly Property Natureza() As String
    Get
      Natureza = mcstNatureza
    End Get
  End Property
  Public Property Reserva() As String
    Get
      Reserva = mgcoReserva
    End Get
    Set(ByVal Value As String)
      mgcoReserva = Value
    End Set
  End Property
  ''' <summary>
  ''' Assigning a connection also turns on listing mode, so TotalSet must be set after BD, not
  ''' before, or its value is overwritten.
  ''' </summary>
  Public Property BD() As Connection
    Get
      BD = mvarCn
    End Get
    Set(ByVal Value As Connection)
      mvarCn = Value
      mvarTotalSet = True
    End Set
  End Property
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
  Public WriteOnly Property TipoBanco() As Short
    Set(ByVal Value As Short)
      mvarTipoBanco = Value
    End Set
  End Property
  ''' <summary>
  ''' Doubles each single quote so a value can sit inside a quoted SQL literal: Conta d'água becomes
  ''' Conta d''água. Numeric keys are concatenated unquoted through CStr instead.
  ''' </summary>
  Private Function fSqlTexto(ByVal pTexto As String) As String
    fSqlTexto = Replace(pTexto, "'", "''")
  End Function
  ''' <summary>
  ''' Opens the rows for company, group and chart of accounts across all subgroups, or with
  ''' TotalSet False the one row of CodSubGrupo and the master account.
  ''' </summary>
  Public Sub MontaSet()
    On Error GoTo TrataErro
    Dim strSql As String
    strSql = ""

    ' Without a connection the user is told, Retorno becomes 2 and nothing is queried.
    If mvarCn Is Nothing Then
      VBLibrary.VB6Methods.MsgBox6("oGrpCtbl:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
      mvarRetorno = 2
      Exit Sub
    End If

    ' Releases the previous result so a re-read with new keys starts a fresh cursor.
    If Not mvarDset Is Nothing Then
      mvarDset.Close()
      mvarDset = Nothing
    End If

    ' Inner joins written in the WHERE clause: a grouping row appears only if both its GRUPAMENTO
    ' subgroup and its CONTA_ESTRUTURA account exist.
    strSql = "SELECT * FROM GRUPAMENTO_CONTABILIZACAO, CONTA_ESTRUTURA, GRUPAMENTO "
    strSql = strSql & " WHERE gcoCodEmpresa = gsgCodEmpresa"
    strSql = strSql & " AND gcoCodGrupo = gsgCodGrupo"
    strSql = strSql & " AND gcoCodSubGrupo = gsgCodSubGrupo"
    strSql = strSql & " AND gcoCodPlanoContas = cstCodPlanoContas"
    strSql = strSql & " AND gcoCodContaEstrutMestra = cstCodContaEstrutMestra"
    strSql = strSql & " AND gcoCodEmpresa = '" & fSqlTexto(mgcoCodEmpresa) & "'"
    strSql = strSql & " AND cstCodEmpresa = '" & fSqlTexto(mcstCodEmpresa) & "'"
    strSql = strSql & " AND gcoCodGrupo = " & CStr(mgcoCodGrupo)
    strSql = strSql & " AND gcoCodPlanoContas = '" & fSqlTexto(mgcoCodPlanoContas) & "'"

    ' In listing mode the master account filter is dropped and rows are ordered by subgroup,
    ' nature and account, otherwise only the subgroup's one account is matched.
    If mvarTotalSet = False Then
      strSql = strSql & " AND gcoCodSubGrupo = " & CStr(mgcoCodSubGrupo) & " AND gcoCodContaEstrutMestra ='" & fSqlTexto(mgcoCodContaEstrutMestra) & "'"
    Else
      strSql = strSql & " ORDER BY gcoCodSubGrupo, cstNatureza, gcoCodContaEstrutMestra ASC"
    End If

    mvarDset = mvarCn.Execute(strSql, , 0)
    ' An empty result sets Retorno to 1 and leaves the properties holding the filter values that
    ' were set.
    If mvarDset.EOF Then
      mvarRetorno = 1
      Exit Sub
    End If

    ' Loads the first row; sMoveDados sets Retorno to 0 on success.
    sMoveDados()

    Exit Sub
TrataErro:
    ' Any ADO or conversion error is shown to the user and reported as Retorno 2.
    Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbOKOnly, "Método: MontaSet", MB_OK)
    mvarRetorno = 2
  End Sub
  ''' <summary>
  ''' Same read as MontaSet but built with left joins from GRUPAMENTO_CONTABILIZACAO. In single mode
  ''' only the master account is added to the filter, not the subgroup, so several subgroups can
  ''' match and the first row returned is the one loaded.
  ''' </summary>
  Public Sub MontaSet2()
    On Error GoTo TrataErro
    Dim strSql As String
    strSql = ""

    If mvarCn Is Nothing Then
      VBLibrary.VB6Methods.MsgBox6("oGrpCtbl:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
      mvarRetorno = 2
      Exit Sub
    End If

    If Not mvarDset Is Nothing Then
      mvarDset.Close()
      mvarDset = Nothing
    End If

    strSql = "SELECT * FROM"
    strSql = strSql & "(("
    strSql = strSql & "  GRUPAMENTO_CONTABILIZACAO GC "
    strSql = strSql & " Left Join CONTA_ESTRUTURA CE ON"
    strSql = strSql & " (cstCodContaEstrutMestra = gcoCodContaEstrutMestra And gcoCodPlanoContas = cstCodPlanoContas))"
    strSql = strSql & " Left Join GRUPAMENTO ON"
    strSql = strSql & " (gcoCodEmpresa = gsgCodEmpresa And  gcoCodGrupo = gsgCodGrupo And gcoCodSubGrupo = gsgCodSubGrupo))"

    strSql = strSql & " WHERE"
    strSql = strSql & " gcoCodEmpresa = '" & fSqlTexto(mgcoCodEmpresa) & "'"
    strSql = strSql & " And gcoCodGrupo = " & CStr(mgcoCodGrupo)
    strSql = strSql & " And cstCodEmpresa = '" & fSqlTexto(mcstCodEmpresa) & "'"
    strSql = strSql & " And gcoCodPlanoContas = '" & fSqlTexto(mgcoCodPlanoContas) & "'"

    If mvarTotalSet = False Then
      strSql = strSql & " AND gcoCodContaEstrutMestra ='" & fSqlTexto(mgcoCodContaEstrutMestra) & "'"
    Else
      strSql = strSql & " ORDER BY gcoCodSubGrupo, cstNatureza, gcoCodContaEstrutMestra ASC"
    End If

    mvarDset = mvarCn.Execute(strSql, , 0)
    If mvarDset.EOF Then
      mvarRetorno = 1
      Exit Sub
    End If

    sMoveDados()

    Exit Sub
TrataErro:
    Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbOKOnly, "Método: MontaSet", MB_OK)
    mvarRetorno = 2
  End Sub

  ''' <summary>
  ''' pModo 1 inserts; any other value updates an existing row. For example, pModo 1 with the key
  ''' already present returns 15 without writing, and pModo 2 with no such row returns 45.
  ''' </summary>
  Public Sub Salva(ByVal pModo As Short)
    Dim lngRetVL As Integer
    Dim strSql As String
    strSql = ""

    On Error GoTo TrataErro

    strSql = "SELECT * FROM GRUPAMENTO_CONTABILIZACAO"
    strSql = strSql & " WHERE gcoCodEmpresa ='" & fSqlTexto(mgcoCodEmpresa) & "'"
    strSql = strSql & " AND gcoCodGrupo = " & CStr(mgcoCodGrupo)
    strSql = strSql & " AND gcoCodSubGrupo = " & CStr(mgcoCodSubGrupo)
    strSql = strSql & " AND gcoCodPlanoContas ='" & fSqlTexto(mgcoCodPlanoContas) & "'"
    strSql = strSql & " AND gcoCodContaEstrutMestra ='" & fSqlTexto(mgcoCodContaEstrutMestra) & "'"

    Dim rs As Recordset
    ' Existence probe on the full five-column key; its recordset is closed before the write runs.
    rs = mvarCn.Execute(strSql, , 0)
    Dim blnSemRegistro As Boolean
    blnSemRegistro = rs.EOF
    rs.Close()
    rs = Nothing
    If blnSemRegistro Then
      If pModo = 1 Then
        lngRetVL = 1
      Else
        mvarRetorno = 45 'registro não Cadastrado em GRUPAMENTO_CONTABILIZACAO
        Exit Sub
      End If
    Else
      If pModo = 1 Then
        mvarRetorno = 15 'registro já cadastrado em GRUPAMENTO_CONTABILIZACAO
        Exit Sub
      Else
        lngRetVL = 0
      End If
    End If

' Retry point: when the error handler gets 4 from CR_TrataErros it resumes here, and the same
' INSERT or UPDATE is rebuilt and executed again.
L1:
    If lngRetVL = 1 Then        'INCLUINDO
      strSql = "INSERT INTO GRUPAMENTO_CONTABILIZACAO("
      strSql = strSql & " gcoCodEmpresa,"
      strSql = strSql & " gcoCodGrupo,"
      strSql = strSql & " gcoCodSubGrupo,"
      strSql = strSql & " gcoCodPlanoContas,"
      strSql = strSql & " gcoCodContaEstrutMestra,"
      strSql = strSql & " gcoPercentual,"
      strSql = strSql & "gcoReserva)"
      strSql = strSql & " VALUES ("
      strSql = strSql & "'" & fSqlTexto(mgcoCodEmpresa) & "',"
      strSql = strSql & CStr(mgcoCodGrupo) & ","
      strSql = strSql & CStr(mgcoCodSubGrupo) & ","
      strSql = strSql & "'" & fSqlTexto(mgcoCodPlanoContas) & "',"
      strSql = strSql & "'" & CR77Lib.oLib.CR_fCheckTexto(mgcoCodContaEstrutMestra) & "',"
      strSql = strSql & CR77Lib.oLib.CR_DesformatVlr(CStr(mgcoPercentual)) & ","
      strSql = strSql & "'" & CR77Lib.oLib.CR_fCheckTexto(mgcoReserva) & "')"

    Else                        ' ALTERANDO
      ' Only gcoPercentual and gcoReserva change, and the key columns stay fixed. Moving a row to
      ' another key takes Exclui followed by Salva with pModo 1.
      strSql = "UPDATE GRUPAMENTO_CONTABILIZACAO SET "
      strSql = strSql & "gcoPercentual = " & CR77Lib.oLib.CR_DesformatVlr(CStr(mgcoPercentual)) & ","
      strSql = strSql & "gcoReserva ='" & CR77Lib.oLib.CR_fCheckTexto(mgcoReserva) & "'"
      strSql = strSql & " WHERE "
      strSql = strSql & " gcoCodEmpresa ='" & fSqlTexto(mgcoCodEmpresa) & "'"
      strSql = strSql & " AND gcoCodGrupo = " & CStr(mgcoCodGrupo)
      strSql = strSql & " AND gcoCodSubGrupo = " & CStr(mgcoCodSubGrupo)
      strSql = strSql & " AND gcoCodPlanoContas ='" & fSqlTexto(mgcoCodPlanoContas) & "'"
      strSql = strSql & " AND gcoCodContaEstrutMestra ='" & fSqlTexto(mgcoCodContaEstrutMestra) & "'"
    End If

    mvarCn.Execute(strSql)
    mvarRetorno = 0

L2:
    Exit Sub
TrataErro:
    ' Any answer other than 4 ends the call with Retorno 2 by resuming at L2.
    If CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva") = 4 Then Resume L1
    mvarRetorno = 2
    Resume L2

  End Sub
  ''' <summary>
  ''' Copies the current row into the fields, mapping each NULL to an empty string or 0, and sets
  ''' Retorno to 0. A group or subgroup value outside the Short range makes CShort fail, which lands
  ''' in the handler with Retorno 2.
  ''' </summary>
  Private Sub sMoveDados()
    On Error GoTo TrataErro

    If mvarDset Is Nothing Then
      mvarRetorno = 1
      Exit Sub
    End If

    If mvarDset.EOF Then
      mvarRetorno = 1
      Exit Sub
    End If

    If IsDBNull(mvarDset.Fields("gcoCodEmpresa").Value) Then
      mgcoCodEmpresa = ""
    Else
      mgcoCodEmpresa = CStr(mvarDset.Fields("gcoCodEmpresa").Value)
    End If
    If IsDBNull(mvarDset.Fields("gcoCodGrupo").Value) Then
      mgcoCodGrupo = 0
    Else
      mgcoCodGrupo = CShort(mvarDset.Fields("gcoCodGrupo").Value)
    End If
    If IsDBNull(mvarDset.Fields("gcoCodSubGrupo").Value) Then
      mgcoCodSubGrupo = 0
    Else
      mgcoCodSubGrupo = CShort(mvarDset.Fields("gcoCodSubGrupo").Value)
    End If
    If IsDBNull(mvarDset.Fields("gcoCodPlanoContas").Value) Then
      mgcoCodPlanoContas = ""
    Else
      mgcoCodPlanoContas = CStr(mvarDset.Fields("gcoCodPlanoContas").Value)
    End If
    If IsDBNull(mvarDset.Fields("gcoCodContaEstrutMestra").Value) Then
      mgcoCodContaEstrutMestra = ""
    Else
      mgcoCodContaEstrutMestra = CStr(mvarDset.Fields("gcoCodContaEstrutMestra").Value)
    End If

    If IsDBNull(mvarDset.Fields("gcoPercentual").Value) Then
      mgcoPercentual = 0
    Else
      ' The stored percentage goes through CR_fFormataValor and is then parsed back with CDbl, so
      ' the result must be text that CDbl accepts.
      mgcoPercentual = CDbl(CR77Lib.oLib.CR_fFormataValor(mvarDset.Fields("gcoPercentual").Value))
    End If

    ' These three columns exist only in the joined query result, not in the saved grouping row.
    If IsDBNull(mvarDset.Fields("cstNatureza").Value) Then
      mcstNatureza = ""
    Else
      mcstNatureza = CStr(mvarDset.Fields("cstNatureza").Value)
    End If
    If IsDBNull(mvarDset.Fields("cstDenominacao").Value) Then
      mcstDenominacao = ""
    Else
      mcstDenominacao = CStr(mvarDset.Fields("cstDenominacao").Value)
    End If
    If IsDBNull(mvarDset.Fields("gsgDenomGrupamento").Value) Then
      mgsgDenomGrupamento = ""
    Else
      mgsgDenomGrupamento = CStr(mvarDset.Fields("gsgDenomGrupamento").Value)
    End If
    If IsDBNull(mvarDset.Fields("gcoReserva").Value) Then
      mgcoReserva = ""
    Else
      mgcoReserva = CStr(mvarDset.Fields("gcoReserva").Value)
    End If


    mvarRetorno = 0
    Exit Sub
TrataErro:
    CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados")
    mvarRetorno = 2

  End Sub
  ''' <summary>
  ''' Deletes by the same five-column key that Salva uses. A key that matches nothing still ends
  ''' with Retorno 0, because the affected row count is not checked.
  ''' </summary>
  Public Sub Exclui()
    Dim strSql As String
    strSql = ""
    On Error GoTo TrataErro

    strSql = "DELETE FROM GRUPAMENTO_CONTABILIZACAO WHERE"
    strSql = strSql & " gcoCodEmpresa = '" & fSqlTexto(mgcoCodEmpresa) & "'"
    strSql = strSql & " And gcoCodGrupo = " & CStr(mgcoCodGrupo)
    strSql = strSql & " And gcoCodSubGrupo = " & CStr(mgcoCodSubGrupo)
    strSql = strSql & " and gcoCodPlanoContas = '" & fSqlTexto(mgcoCodPlanoContas) & "'"
    strSql = strSql & " And gcoCodContaEstrutMestra = '" & fSqlTexto(mgcoCodContaEstrutMestra) & "'"

    mvarCn.Execute(strSql)
    mvarRetorno = 0
    Exit Sub
TrataErro:
    CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
    mvarRetorno = 2
  End Sub


  ''' <summary>
  ''' Advances the open result one row and reloads the properties, with Retorno 1 at the end. A
  ''' reading loop calls MontaSet once and then calls LeProximo while Retorno stays 0.
  ''' </summary>
  Public Sub LeProximo()
    On Error Resume Next
    If mvarDset Is Nothing Then
      mvarRetorno = 1
      Exit Sub
    End If

    mvarDset.MoveNext()
    If mvarDset.EOF Then
      mvarRetorno = 1
      Exit Sub
    Else
      sMoveDados()
    End If

  End Sub

  Private Sub Class_Initialize_VB6()

  End Sub
  ''' <summary>
  ''' Closes only the recordset; the connection assigned through BD is left open for its owner.
  ''' </summary>
  Private Sub Class_Terminate_VB6()

    On Error Resume Next

    If Not mvarDset Is Nothing Then
      mvarDset.Close()
    End If
    mvarDset = Nothing

  End Sub
  Public Sub New()
    MyBase.New()
    Class_Initialize_VB6()
  End Sub
  Public Overloads Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub
  ''' <summary>
  ''' Both values of disposing run the same cleanup.
  ''' </summary>
  Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
    Class_Terminate_VB6()
  End Sub

End Class
