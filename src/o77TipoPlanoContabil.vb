''' <summary>
''' Reads and writes rows of the TIPO_PLANO table through a caller-supplied ADODB connection,
''' keeping one row's columns in private fields exposed as properties. MontaSet queries by company
''' code, either for a single plan code or, when TotalSet is on, for all the company's plans in
''' plan-code order. sMoveDados copies the current row into the fields, and LeProximo advances
''' through the remaining rows. Salva inserts or updates the row for the current keys, and Exclui
''' deletes it along with related rows in three other tables, with outcomes reported through
''' Retorno.
''' </summary>
Friend Class o77TipoPlanoContabil
    Implements System.IDisposable

    Private mvarCn As ADODB.Connection
    ''' <summary>
    ''' This cursor is opened by MontaSet and walked by LeProximo; it is replaced on each MontaSet
    ''' call and closed in Dispose.
    ''' </summary>
    Private mvarDset As ADODB.Recordset
    ''' <summary>
    ''' Result codes: 0 means success, 1 means no row or the end of the rows, 2 means an error, 15
    ''' means an insert was refused because the row exists, and 45 means an update was refused
    ''' because the row is missing.
    ''' </summary>
    Private mvarRetorno As Short
    ''' <summary>
    ''' When True, MontaSet lists every plan of the company instead of matching the plan code;
    ''' assigning BD turns it on.
    ''' </summary>
    Private mvarTotalSet As Boolean
    Private mvarTipoBanco As Short
    Private mtplCodEmpresa As String = ""
    Private mtplCodPlanoContas As String = ""
    Private mtplDenominacao As String = ""
    Private mtplReserva As String = ""
    ''' <summary>
    ''' This value and mtplHabilitado are written unquoted, as numbers, into the INSERT and UPDATE
    ''' text; a database null reads back as 0.
    ''' </summary>
    Private mtplPlanoPermanente As Short
    Private mtplHabilitado As Short

    Public Property PlanoPermanente() As Short
        Get
            Return mtplPlanoPermanente
        End Get
        Set(ByVal Value As Short)
            mtplPlanoPermanente = Value
        End Set
    End Property

    Public Property Habilitado() As Short
        Get
            Return mtplHabilitado
        End Get
        Set(ByVal Value As Short)
            mtplHabilitado = Value
        End Set
    End Property

    Public Property CodEmpresa() As String
        Get
            Return mtplCodEmpresa
        End Get
        Set(ByVal Value As String)
            mtplCodEmpresa = Value
        End Set
    End Property

    Public Property CodPlanoContas() As String
        Get
            Return mtplCodPlanoContas
        End Get
        Set(ByVal Value As String)
            mtplCodPlanoContas = Value
        End Set
    End Property

    Public Property Denominacao() As String
        Get
            Return mtplDenominacao
        End Get
        Set(ByVal Value As String)
            mtplDenominacao = Value
        End Set
    End Property

    Public Property Reserva() As String
        Get
            Return mtplReserva
        End Get
        Set(ByVal Value As String)
            mtplReserva = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the connection also switches TotalSet on, so a caller that wants a single plan must
    ''' set TotalSet = False after assigning BD, not before.
    ''' </summary>
    Public Property BD() As ADODB.Connection
        Get
            Return mvarCn
        End Get
        Set(ByVal Value As ADODB.Connection)
            mvarCn = Value
            mvarTotalSet = True
        End Set
    End Property

    Public ReadOnly Property Retorno() As Short
        Get
            Return mvarRetorno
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
    ''' Doubles single quotes so a key can sit inside a quoted SQL literal; for example, A'B becomes
    ''' A''B.
    ''' </summary>
    Private Function fSqlTexto(ByVal pTexto As String) As String
        Return Replace(pTexto, "'", "''")
    End Function

    ''' <summary>
    ''' Requires BD; without it a message box is shown and Retorno becomes 2. Any previous recordset
    ''' is closed first, so LeProximo always walks the latest query. With an empty result Retorno is
    ''' 1 and the properties keep their earlier values, because sMoveDados is skipped. Otherwise the
    ''' first row is loaded and sMoveDados sets Retorno.
    ''' </summary>
    Public Sub MontaSet()
        Dim strSQL As String
10000:      On Error GoTo TrataErro
10005:
10010:      strSQL = ""
10015:      If mvarCn Is Nothing Then
10020:          VBLibrary.VB6Methods.MsgBox6("oTipoPlano:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
10025:          mvarRetorno = 2
10030:          Exit Sub
        End If
10040:      If Not mvarDset Is Nothing Then mvarDset.Close()
10042:      mvarDset = Nothing
10045:      strSQL = "SELECT * FROM TIPO_PLANO "
10050:      strSQL = strSQL & " WHERE tplCodEmpresa = '" & fSqlTexto(mtplCodEmpresa) & "'"
10055:      If Not mvarTotalSet Then
10060:          strSQL = strSQL & " AND tplCodPlanoContas='" & fSqlTexto(mtplCodPlanoContas) & "'"
10065:
        Else
10070:          strSQL = strSQL & " Order by tplCodPlanoContas"
10075:
        End If
10080:      mvarDset = mvarCn.Execute(strSQL, , 0)
10085:      If mvarDset.EOF Then
10090:          mvarRetorno = 1
10095:          Exit Sub
        End If
10105:      sMoveDados()
10110:      Exit Sub
' Reports the error tagged with Erl(), the numeric label of the failing statement, and sets
' Retorno to 2. If Execute itself failed, mvarDset is already Nothing, so a following LeProximo
' just returns 1.
TrataErro:
10120:      CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet - Linha: " & Erl())
10125:      mvarRetorno = 2
10130:
    End Sub

    ''' <summary>
    ''' pModo 1 means insert and any other value means update, and the existence check decides the
    ''' outcome. For example, pModo 1 with a matching row gives Retorno 15 and writes nothing, while
    ''' pModo 2 with no row gives 45. Only the other two combinations build and execute SQL and set
    ''' Retorno to 0. The UPDATE changes the four non-key columns and uses the company and plan
    ''' codes only to select the row.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short)
        Dim strSQL As String
        Dim vOperacao As Short
        Dim rsTemp As ADODB.Recordset
10000:      On Error GoTo TrataErro
10005:      strSQL = ""
10010:
10015:      strSQL = "SELECT * FROM TIPO_PLANO "
10020:      strSQL = strSQL & " WHERE tplCodEmpresa = '" & fSqlTexto(mtplCodEmpresa) & "'"
10025:      strSQL = strSQL & " AND tplCodPlanoContas = '" & fSqlTexto(mtplCodPlanoContas) & "'"
10030:      rsTemp = mvarCn.Execute(strSQL, , 0)
10035:      If rsTemp.EOF Then
10040:          If pModo = 1 Then
10045:              vOperacao = 1
10050:
            Else
10055:              mvarRetorno = 45
10060:              GoTo Finaliza
            End If
10070:
        Else
10075:          If pModo <> 1 Then
10080:              vOperacao = 0
10085:
            Else
10090:              mvarRetorno = 15
10095:              GoTo Finaliza
            End If
10105:
        End If
10110:
10115:      If vOperacao = 1 Then
10120:          strSQL = "INSERT INTO TIPO_PLANO("
10125:          strSQL = strSQL & " tplCodEmpresa,"
10130:          strSQL = strSQL & " tplCodPlanoContas,"
10135:          strSQL = strSQL & " tplDenominacao,"
10140:          strSQL = strSQL & "tplReserva,"
10145:          strSQL = strSQL & "tplPlanoPermanente,"
10150:          strSQL = strSQL & "tplHabilitado)"
10155:          strSQL = strSQL & " VALUES ("
10160:          strSQL = strSQL & "'" & fSqlTexto(mtplCodEmpresa) & "',"
10165:          strSQL = strSQL & "'" & fSqlTexto(mtplCodPlanoContas) & "',"
10170:          strSQL = strSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mtplDenominacao) & "',"
10175:          strSQL = strSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mtplReserva) & "',"
10180:          strSQL = strSQL & mtplPlanoPermanente & ","
10185:          strSQL = strSQL & mtplHabilitado & ")"
10190:
        Else
10195:          strSQL = "UPDATE TIPO_PLANO SET "
10200:          strSQL = strSQL & "tplDenominacao ='" & CR77Lib.oLib.CR_fCheckTexto(mtplDenominacao) & "',"
10205:          strSQL = strSQL & "tplReserva ='" & CR77Lib.oLib.CR_fCheckTexto(mtplReserva) & "',"
10210:          strSQL = strSQL & "tplPlanoPermanente =" & mtplPlanoPermanente & ","
10215:          strSQL = strSQL & "tplHabilitado =" & mtplHabilitado
10220:          strSQL = strSQL & " WHERE "
10225:          strSQL = strSQL & " tplCodEmpresa ='" & fSqlTexto(mtplCodEmpresa) & "'"
10230:          strSQL = strSQL & " AND tplCodPlanoContas ='" & fSqlTexto(mtplCodPlanoContas) & "'"
10235:
        End If
10240:      mvarCn.Execute(strSQL)
10245:      mvarRetorno = 0
10250:
' Early exits and the error path both pass through here, so the lookup recordset is closed and
' dropped on every route.
Finaliza:
10252:      On Error Resume Next
10253:      If Not rsTemp Is Nothing Then rsTemp.Close()
10255:      rsTemp = Nothing
10260:      Exit Sub
' Reports the error, sets Retorno to 2 and resumes at Finaliza, so rsTemp is still released. A
' missing connection also ends up here, because Execute is then called on Nothing.
TrataErro:
10270:      CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbOKOnly, "Método: Salva - Linha: " & Erl(), 0)
10275:      mvarRetorno = 2
10280:      Resume Finaliza
    End Sub

    ''' <summary>
    ''' Copies the current row's six columns into the fields, turning database nulls into an empty
    ''' string or 0, and sets Retorno to 0. With no recordset, or at the end of the rows, it sets
    ''' Retorno to 1 and leaves the fields untouched. A numeric column value outside the Short range
    ''' makes CShort fail and sends control to the handler.
    ''' </summary>
    Private Sub sMoveDados()
10000:
10005:      On Error GoTo TrataErro
10010:      If mvarDset Is Nothing Then
10015:          mvarRetorno = 1
10020:          Exit Sub
        End If
10030:      If mvarDset.EOF Then
10035:          mvarRetorno = 1
10040:          Exit Sub
        End If
10050:      If IsDBNull(mvarDset.Fields("tplCodEmpresa").Value) Then
10055:          mtplCodEmpresa = ""
10060:
        Else
10065:          mtplCodEmpresa = CStr(mvarDset.Fields("tplCodEmpresa").Value)
10070:
        End If
10075:      If IsDBNull(mvarDset.Fields("tplCodPlanoContas").Value) Then
10080:          mtplCodPlanoContas = ""
10085:
        Else
10090:          mtplCodPlanoContas = CStr(mvarDset.Fields("tplCodPlanoContas").Value)
10095:
        End If
10100:      If IsDBNull(mvarDset.Fields("tplDenominacao").Value) Then
10105:          mtplDenominacao = ""
10110:
        Else
10115:          mtplDenominacao = CStr(mvarDset.Fields("tplDenominacao").Value)
10120:
        End If
10125:      If IsDBNull(mvarDset.Fields("tplReserva").Value) Then
10130:          mtplReserva = ""
10135:
        Else
10140:          mtplReserva = CStr(mvarDset.Fields("tplReserva").Value)
10145:
        End If
10150:      If IsDBNull(mvarDset.Fields("tplPlanoPermanente").Value) Then
10155:          mtplPlanoPermanente = 0
10160:
        Else
10165:          mtplPlanoPermanente = CShort(mvarDset.Fields("tplPlanoPermanente").Value)
10170:
        End If
10175:      If IsDBNull(mvarDset.Fields("tplHabilitado").Value) Then
10180:          mtplHabilitado = 0
10185:
        Else
10190:          mtplHabilitado = CShort(mvarDset.Fields("tplHabilitado").Value)
10195:
        End If
10200:      mvarRetorno = 0
10205:      Exit Sub
' On a conversion or missing-column error Retorno becomes 2. The fields assigned before the
' failure already hold the new row's values, while the rest keep the old ones.
TrataErro:
10215:      CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados - Linha: " & Erl())
10220:      mvarRetorno = 2
10225:
    End Sub

    ''' <summary>
    ''' Deletes the plan row first, then rows with the same company and plan code from
    ''' CONTA_ESTRUTURA and CONTA_CONTABIL, and last the GRUPAMENTO_CONTABILIZACAO rows matched by
    ''' plan code alone, whatever their company. Each statement runs separately, so an error midway
    ''' stops the remaining deletes while the earlier ones stay applied, unless the caller holds a
    ''' transaction on the connection.
    ''' </summary>
    Public Sub Exclui()
        Dim strSQL As String
10000:      On Error GoTo TrataErro
10005:      strSQL = ""
10010:      strSQL = "DELETE FROM TIPO_PLANO WHERE tplCodEmpresa = '" & fSqlTexto(mtplCodEmpresa) & "'"
10015:      strSQL = strSQL & " AND tplCodPlanoContas = '" & fSqlTexto(mtplCodPlanoContas) & "'"
10020:      mvarCn.Execute(strSQL)
10025:      strSQL = "DELETE FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = '" & fSqlTexto(mtplCodEmpresa) & "'"
10030:      strSQL = strSQL & " AND cstCodPlanoContas = '" & fSqlTexto(mtplCodPlanoContas) & "'"
10035:      mvarCn.Execute(strSQL)
10040:      strSQL = "DELETE FROM CONTA_CONTABIL "
10045:      strSQL = strSQL & " WHERE ccoCodEmpresa = '" & fSqlTexto(mtplCodEmpresa) & "'"
10050:      strSQL = strSQL & " AND ccoCodPlanoContas = '" & fSqlTexto(mtplCodPlanoContas) & "'"
10055:      mvarCn.Execute(strSQL)
10060:      strSQL = "DELETE FROM GRUPAMENTO_CONTABILIZACAO "
10065:      strSQL = strSQL & " WHERE gcoCodPlanoContas = '" & fSqlTexto(mtplCodPlanoContas) & "'"
10070:      mvarCn.Execute(strSQL)
10075:      mvarRetorno = 0
10080:      Exit Sub
' Reports the error and sets Retorno to 2; deletes that already ran are not undone here.
TrataErro:
10090:      CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbOKOnly, "Método: Exclui - Linha: " & Erl(), 0)
10095:      mvarRetorno = 2
10100:
    End Sub

    ''' <summary>
    ''' Advances the cursor opened by MontaSet and loads the next row, setting Retorno to 1 when
    ''' there is no cursor or the end is reached. Errors are ignored under On Error Resume Next. A
    ''' typical loop calls MontaSet, then processes the row and calls LeProximo while Retorno is 0.
    ''' </summary>
    Public Sub LeProximo()
10000:      On Error Resume Next
10005:      If mvarDset Is Nothing Then
10010:          mvarRetorno = 1
10015:          Exit Sub
10020:
        End If
10025:      mvarDset.MoveNext()
10030:      If mvarDset.EOF Then
10035:          mvarRetorno = 1
10040:          Exit Sub
10045:
        End If
10050:      sMoveDados()
    End Sub

    Private Sub Class_Initialize_VB6()
        mvarCn = Nothing
        mvarDset = Nothing
    End Sub

    ''' <summary>
    ''' Closes the recordset but not the connection, which stays with whoever assigned BD; errors
    ''' while closing are ignored.
    ''' </summary>
    Private Sub Class_Terminate_VB6()
10000:      On Error Resume Next
10005:      If Not mvarDset Is Nothing Then mvarDset.Close()
10010:      mvarDset = Nothing
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_VB6()
    End Sub

    ''' <summary>
    ''' Runs the cleanup through Dispose(True) and tells the garbage collector not to finalize the
    ''' object.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The disposing flag is not consulted, so every call runs the same recordset cleanup.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6()
    End Sub
End Class
