' Reads, saves and deletes rows of a code-and-description table whose name is supplied at run time
' through CodAssunto. The current row's columns are held in private fields that are exposed as
' properties. A caller sets BD and CodAssunto, then calls MontaSet, which opens either one Codigo
' or, with TotalSet True, the whole table. sMoveDados copies the current row into the fields, and
' LeProximo walks the same open recordset. Salva and Exclui build their statements from whatever
' the fields hold, and the methods report outcomes through Retorno instead of raising. The tables
' FIN_AUTPAGTIT, FIN_SERIEPAGTO and FIN_FORNECFIN get extra columns.
Option Strict Off
Option Explicit On
Friend Class o77IFCADetalhe
    Implements IDisposable

    Private mvarCn As ADODB.Connection
    ''' <summary>
    ''' Opened by MontaSet and kept open so LeProximo can continue through it. It is closed when
    ''' MontaSet runs again or when the object is disposed.
    ''' </summary>
    Private mvarDset As ADODB.Recordset
    ''' <summary>
    ''' Outcome codes: 0 success, 1 no row or end of set, 2 error caught by a handler or no
    ''' connection. Salva also sets 15 when an insert finds the row and 45 when an update finds
    ''' none.
    ''' </summary>
    Private mvarRetorno As Short
    Private mvarTipoBanco As Short
    ''' <summary>
    ''' False makes MontaSet look up a single Codigo; True loads every row of the table in order.
    ''' </summary>
    Private mvarTotalSet As Boolean

    '------- Campos do Banco de Dados   ----------
    Private mcadCodAssunto As String
    Private mcadCodEmpresa As String
    Private mcadCodigo As String
    Private mcadDenominacao As String
    ''' <summary>
    ''' Maps to EmailAutorizador, which is read and written only when CodAssunto is FIN_AUTPAGTIT.
    ''' sMoveDados blanks it for any other table.
    ''' </summary>
    Private mcadEmail As String
    ''' <summary>
    ''' Loaded and saved only for FIN_SERIEPAGTO and FIN_FORNECFIN when the column check passes. For
    ''' other tables sMoveDados leaves the previous value in place.
    ''' </summary>
    Private mcadCodAlternativo As String
    ''' <summary>
    ''' Written into SQL unquoted as a number, and read as 0 when the column is NULL.
    ''' </summary>
    Private mcadHabilitado As Short

    ''' <summary>
    ''' Used as the table name in every statement, and compared with literal table names to decide
    ''' which extra columns take part.
    ''' </summary>
    Public Property CodAssunto() As String
        Get
            CodAssunto = mcadCodAssunto
        End Get
        Set(ByVal Value As String)
            mcadCodAssunto = Value
        End Set
    End Property

    Public Property CodEmpresa() As String
        Get
            CodEmpresa = mcadCodEmpresa
        End Get
        Set(ByVal Value As String)
            mcadCodEmpresa = Value
        End Set
    End Property

    Public Property Codigo() As String
        Get
            Codigo = mcadCodigo
        End Get
        Set(ByVal Value As String)
            mcadCodigo = Value
        End Set
    End Property

    Public Property Denominacao() As String
        Get
            Denominacao = mcadDenominacao
        End Get
        Set(ByVal Value As String)
            mcadDenominacao = Value
        End Set
    End Property

    Public Property Habilitado() As Short
        Get
            Habilitado = mcadHabilitado
        End Get
        Set(ByVal Value As Short)
            mcadHabilitado = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Email = mcadEmail
        End Get
        Set(ByVal Value As String)
            mcadEmail = Value
        End Set
    End Property

    Public Property CodAlternativo() As String
        Get
            CodAlternativo = mcadCodAlternativo
        End Get
        Set(ByVal Value As String)
            mcadCodAlternativo = Value
        End Set
    End Property

    Public Property BD() As ADODB.Connection
        Get
            BD = mvarCn
        End Get
        Set(ByVal Value As ADODB.Connection)
            mvarCn = Value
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
    ''' pOrdem matters only when TotalSet is True: 0 orders by Codigo, and any other value orders by
    ''' Denominacao.
    ''' </summary>
    Public Sub MontaSet(ByVal pOrdem As Short)

        On Error GoTo TrataErro

        Dim wSQLCmd As String = ""
        Dim voErr As Short

        If mvarCn Is Nothing Then
            ' Without a connection no query runs; the error is shown and Retorno becomes 2.
            voErr = oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSet", 1)
            mvarRetorno = 2
            Exit Sub
        End If

        ' The previous recordset is closed before being replaced, so a second call does not leave
        ' the first one open.
        If Not mvarDset Is Nothing Then
            mvarDset.Close()
            mvarDset = Nothing
        End If

        ' There is no CodEmpresa filter here, so a single-code lookup can match that code in any
        ' company and loads whichever row comes first.
        wSQLCmd = "SELECT * FROM " & mcadCodAssunto & " "

        If mvarTotalSet = False Then
            ' Single quotes are doubled so the value stays one literal; a code A'B becomes 'A''B'.
            wSQLCmd = wSQLCmd & " WHERE Codigo ='" & Replace(mcadCodigo, "'", "''") & "'"
        Else
            If pOrdem = 0 Then
                wSQLCmd = wSQLCmd & " order by Codigo"
            Else
                wSQLCmd = wSQLCmd & " order by Denominacao"
            End If
        End If

        mvarDset = mvarCn.Execute(wSQLCmd, , 0)

        ' On an empty result the fields keep whatever they held before, so callers must check
        ' Retorno rather than the properties.
        If mvarDset.EOF Then
            mvarRetorno = 1
        Else
            Call sMoveDados()
        End If

        Exit Sub

TrataErro:
        ' Any failure while building or running the query ends here, with the error shown and
        ' Retorno set to 2.
        voErr = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)
        mvarRetorno = 2

    End Sub

    ''' <summary>
    ''' pModo 1 means insert; any other value means update. The existence check runs first and
    ''' decides which statement is built, and a mismatch between mode and existence stops without
    ''' writing.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short)

        Dim wSQLCmd As String = ""
        Dim wInclusao As Short
        Dim wDset As ADODB.Recordset

        On Error GoTo TrataErro

        wSQLCmd = "SELECT * FROM " & mcadCodAssunto
        wSQLCmd = wSQLCmd & " WHERE Codigo ='" & Replace(mcadCodigo, "'", "''") & "'"
        ' An update looks in the company that it writes to; an insert refuses a code of any company,
        ' since the lists and lookups find a row by Codigo alone.
        If pModo <> 1 Then wSQLCmd = wSQLCmd & " AND CodEmpresa = '" & Replace(mcadCodEmpresa, "'", "''") & "'"

        wDset = mvarCn.Execute(wSQLCmd, , 0)

        ' Worked cases: pModo 1 with no row leads to an insert, and with a row gives 15. Any other
        ' pModo with a row leads to an update, and with no row gives 45.
        If wDset.EOF = True Then
            If pModo = 1 Then
                wInclusao = 1
            Else
                mvarRetorno = 45
                GoTo Alerta
            End If
        Else
            If pModo = 1 Then
                mvarRetorno = 15
                GoTo Alerta
            Else
                wInclusao = 0
            End If
        End If

        ' The column list and the VALUES list are built under the same conditions and in the same
        ' order. Changing one without the other makes the counts disagree.
        If wInclusao = 1 Then
            wSQLCmd = "INSERT INTO " & mcadCodAssunto
            wSQLCmd = wSQLCmd & " (CodEmpresa, "
            wSQLCmd = wSQLCmd & "  Codigo,"

            ' This column test is repeated when the VALUES part is built. Both calls must give the
            ' same answer for the column and value counts to match.
            If mcadCodAssunto = "FIN_SERIEPAGTO" Then
                If oModObj.CR_f77ExisteColunaTabela("FIN_SERIEPAGTO", "codAlternativo") Then
                    wSQLCmd = wSQLCmd & "  codAlternativo,"
                End If
            End If

            If mcadCodAssunto = "FIN_FORNECFIN" Then
                If oModObj.CR_f77ExisteColunaTabela("FIN_FORNECFIN", "codAlternativo") Then
                    wSQLCmd = wSQLCmd & "  codAlternativo,"
                End If
            End If

            wSQLCmd = wSQLCmd & "  Denominacao,"

            If mcadCodAssunto = "FIN_AUTPAGTIT" Then
                wSQLCmd = wSQLCmd & "  Habilitado,"
                wSQLCmd = wSQLCmd & "  EmailAutorizador)"
            Else
                wSQLCmd = wSQLCmd & "  Habilitado)"
            End If

            wSQLCmd = wSQLCmd & " VALUES ("
            wSQLCmd = wSQLCmd & "'" & Replace(mcadCodEmpresa, "'", "''") & "',"
            wSQLCmd = wSQLCmd & "'" & Replace(mcadCodigo, "'", "''") & "',"

            If mcadCodAssunto = "FIN_SERIEPAGTO" Then
                If oModObj.CR_f77ExisteColunaTabela("FIN_SERIEPAGTO", "codAlternativo") Then
                    wSQLCmd = wSQLCmd & "'" & Replace(mcadCodAlternativo, "'", "''") & "',"
                End If
            End If

            If mcadCodAssunto = "FIN_FORNECFIN" Then
                If oModObj.CR_f77ExisteColunaTabela("FIN_FORNECFIN", "codAlternativo") Then
                    wSQLCmd = wSQLCmd & "'" & Replace(mcadCodAlternativo, "'", "''") & "',"
                End If
            End If

            ' Denominacao goes through CR_fCheckTexto rather than Replace before being quoted.
            wSQLCmd = wSQLCmd & "'" & oLib.CR_fCheckTexto(mcadDenominacao) & "',"

            If mcadCodAssunto = "FIN_AUTPAGTIT" Then
                ' Habilitado is appended as a bare number; a value of 1 produces "...,1,'email')".
                wSQLCmd = wSQLCmd & mcadHabilitado & ","
                wSQLCmd = wSQLCmd & "'" & Replace(mcadEmail, "'", "''") & "')"
            Else
                wSQLCmd = wSQLCmd & mcadHabilitado & ")"
            End If

        Else
            ' An update never changes CodEmpresa or Codigo, because those two identify the row in
            ' the WHERE clause.
            wSQLCmd = "UPDATE " & mcadCodAssunto
            wSQLCmd = wSQLCmd & " SET Denominacao ='" & oLib.CR_fCheckTexto(mcadDenominacao) & "'"

            If mcadCodAssunto = "FIN_SERIEPAGTO" Then
                If oModObj.CR_f77ExisteColunaTabela("FIN_SERIEPAGTO", "codAlternativo") Then
                    wSQLCmd = wSQLCmd & " ,CodAlternativo = '" & Replace(mcadCodAlternativo, "'", "''") & "'"
                End If
            End If

            If mcadCodAssunto = "FIN_FORNECFIN" Then
                If oModObj.CR_f77ExisteColunaTabela("FIN_FORNECFIN", "codAlternativo") Then
                    wSQLCmd = wSQLCmd & " ,CodAlternativo = '" & Replace(mcadCodAlternativo, "'", "''") & "'"
                End If
            End If

            If mcadCodAssunto = "FIN_AUTPAGTIT" Then
                wSQLCmd = wSQLCmd & ",Habilitado=" & mcadHabilitado
                wSQLCmd = wSQLCmd & ",EmailAutorizador='" & oLib.CR_fCheckTexto(mcadEmail) & "'"
            Else
                wSQLCmd = wSQLCmd & ",Habilitado=" & mcadHabilitado
            End If

            wSQLCmd = wSQLCmd & " WHERE CodEmpresa = '" & Replace(mcadCodEmpresa, "'", "''") & "'"
            wSQLCmd = wSQLCmd & " AND Codigo ='" & Replace(mcadCodigo, "'", "''") & "'"

        End If

        mvarCn.Execute(wSQLCmd)
        mvarRetorno = 0

        GoTo Alerta

TrataErro:
        ' The error is reported, Retorno is set to 2, and control resumes at Alerta so the lookup
        ' recordset is still released.
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        Resume Alerta

Alerta:

        ' wDset is still Nothing if the failure came before the lookup returned, which is why the
        ' close is guarded.
        If Not wDset Is Nothing Then
            wDset.Close()
        End If
        wDset = Nothing
        Exit Sub


    End Sub
    ''' <summary>
    ''' Copies the current row of mvarDset into the fields, turning NULL into "" or 0. It expects
    ''' the columns CodEmpresa, Codigo, Denominacao and Habilitado in every table.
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

        If IsDBNull(mvarDset.Fields("CodEmpresa").Value) Then
            mcadCodEmpresa = ""
        Else
            mcadCodEmpresa = (mvarDset.Fields("CodEmpresa").Value)
        End If

        If IsDBNull(mvarDset.Fields("Codigo").Value) Then
            mcadCodigo = ""
        Else
            mcadCodigo = (mvarDset.Fields("Codigo").Value)
        End If

        If IsDBNull(mvarDset.Fields("Denominacao").Value) Then
            mcadDenominacao = ""
        Else
            mcadDenominacao = (mvarDset.Fields("Denominacao").Value)
        End If

        If IsDBNull(mvarDset.Fields("Habilitado").Value) Then
            mcadHabilitado = 0
        Else
            mcadHabilitado = (mvarDset.Fields("Habilitado").Value)
        End If

        If mcadCodAssunto = "FIN_AUTPAGTIT" Then
            If IsDBNull(mvarDset.Fields("EmailAutorizador").Value) Then
                mcadEmail = ""
            Else
                mcadEmail = (mvarDset.Fields("EmailAutorizador").Value)
            End If
        Else
            mcadEmail = ""
        End If

        ' The column check runs before the table-name test, so it is called on every row even for
        ' unrelated tables.
        If oModObj.CR_f77ExisteColunaTabela("FIN_SERIEPAGTO", "codAlternativo") Then
            If mcadCodAssunto = "FIN_SERIEPAGTO" Then
                If IsDBNull(mvarDset.Fields("CodAlternativo").Value) Then
                    mcadCodAlternativo = ""
                Else
                    mcadCodAlternativo = (mvarDset.Fields("CodAlternativo").Value)
                End If
            End If
        End If

        If oModObj.CR_f77ExisteColunaTabela("FIN_FORNECFIN", "codAlternativo") Then
            If mcadCodAssunto = "FIN_FORNECFIN" Then
                If IsDBNull(mvarDset.Fields("CodAlternativo").Value) Then
                    mcadCodAlternativo = ""
                Else
                    mcadCodAlternativo = (mvarDset.Fields("CodAlternativo").Value)
                End If
            End If
        End If

        mvarRetorno = 0

        Exit Sub

TrataErro:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados")
        mvarRetorno = 2

    End Sub

    ''' <summary>
    ''' Deletes by company and code with no prior lookup, so removing a row that does not exist
    ''' still leaves Retorno at 0.
    ''' </summary>
    Public Sub Exclui()

        Dim wSQLCmd As String = ""

        On Error GoTo TrataErro

        '--- apaga qquer outro existente

        wSQLCmd = "DELETE FROM " & mcadCodAssunto & " WHERE CodEmpresa = '" & Replace(mcadCodEmpresa, "'", "''") & "'"
        wSQLCmd = wSQLCmd & " AND Codigo ='" & Replace(mcadCodigo, "'", "''") & "'"
        mvarCn.Execute(wSQLCmd)
        mvarRetorno = 0

        Exit Sub

TrataErro:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2

    End Sub

    Public Sub LeProximo()

        ' Errors from MoveNext or sMoveDados do not raise here; execution simply continues to the
        ' next statement.
        On Error Resume Next

        If mvarDset Is Nothing Then
            mvarRetorno = 1
            Exit Sub
        End If

        mvarDset.MoveNext()

        ' Once past the last row, Retorno becomes 1 and the fields keep the last row read.
        If mvarDset.EOF Then
            mvarRetorno = 1
            Exit Sub
        End If

        Call sMoveDados()

    End Sub


    Private Sub Class_Initialize_VB6()
    End Sub
    ''' <summary>
    ''' Strings start as "" rather than Nothing, so Replace and the concatenations work before any
    ''' value is set. Habilitado starts at 0.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCn = Nothing
        mvarDset = Nothing
        mcadCodAssunto = ""
        mcadCodEmpresa = ""
        mcadCodigo = ""
        mcadDenominacao = ""
        mcadEmail = ""
        mcadCodAlternativo = ""
        Class_Initialize_VB6()
    End Sub

    ''' <summary>
    ''' Releases the recordset that MontaSet left open. Errors on close are ignored.
    ''' </summary>
    Private Sub Class_Terminate_VB6()
        On Error Resume Next
        If Not mvarDset Is Nothing Then
            mvarDset.Close()
        End If
        mvarDset = Nothing

    End Sub
#Region "IDisposable Support"

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is not examined; both paths run the same cleanup.
        Call Class_Terminate_VB6()
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
