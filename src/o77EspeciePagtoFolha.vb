''' <summary>
''' Maintains rows of FIN_ESPECIE_PAGTO_FOLHA, each linking a CodEmpresa, CodEspecie and CodFolha,
''' and reads them together with matching TIPOFOLHA rows. The caller first sets BDConexao and
''' BDClasse, then the key properties. Every method then builds SQL carrying $[...] markers, passes
''' it to oSQL.CR_Traduz and executes the resulting CR_SQLGerado on the connection. Outcomes land in
''' Retorno (0 success, 1 no row, 2 error), and errors are shown through oErr rather than raised.
''' MontaSet and BuscaVincFolha fill the shared recordset mDset, sMoveDados copies its current row
''' into the properties, and LeProximo advances it. Salva only runs after BuscaChave.
''' </summary>
Friend Class o77EspeciePagtoFolha
    Implements IDisposable

    Private Const ctObj As String = "o77EspeciePagtoFolha"

    ''' <summary>
    ''' Result of the last successful BuscaChave query; Salva uses it to choose between insert and
    ''' update.
    ''' </summary>
    Private mChaveExiste As Boolean
    ''' <summary>
    ''' True only after BuscaChave's query ran without error; Salva refuses to run while it is
    ''' False.
    ''' </summary>
    Private mBuscaChave As Boolean
    Private mCnx As ADODB.Connection
    ''' <summary>
    ''' Shared recordset opened by MontaSet or BuscaVincFolha; sMoveDados and LeProximo read its
    ''' current row, and Class_Terminate_VB6 closes it.
    ''' </summary>
    Private mDset As ADODB.Recordset
    ''' <summary>
    ''' 0 means success, 1 means no row or end of the recordset, and 2 means an error was reported.
    ''' </summary>
    Private mRetorno As Short
    Private mTotalSet As Boolean
    Private mOrdemSet As Short
    ''' <summary>
    ''' Starts at -1 in New; while it stays -1 the query methods stop with an error, so BDClasse
    ''' must be set first.
    ''' </summary>
    Private mTipoBanco As Short
    Private mCodEmpresa As String
    Private mCodEspecie As String
    Private mCodFolha As String
    Private mNomeFolha As String

    Property NomeFolha() As String
        Get
            NomeFolha = mNomeFolha
        End Get

        Set(ByVal vNewValue As String)
            mNomeFolha = vNewValue
        End Set
    End Property

    ''' <summary>
    ''' Lists every TIPOFOLHA row ordered by tflCodFolha, left-joined to the links of the current
    ''' company, and leaves the first row loaded. A payroll type without a link comes back with a
    ''' null CodEspecie, which sMoveDados turns into "". For example, with folhas A and B and only A
    ''' linked, CodEspecie is filled for A and is "" for B.
    ''' </summary>
    Public Sub BuscaVincFolha(ByVal pCodEspecie As String)
        On Error GoTo MyError
        Dim sSQL As String
        sSQL = ""
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Espécie Pagamento: BuscaVincFolha", 1)
            mRetorno = 2
            Exit Sub
        End If

        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Espécie Pagamento: BuscaVincFolha", 1)
            mRetorno = 2
            Exit Sub
        End If

        sSQL = "SELECT F.*, EF.CodEspecie "
        sSQL = sSQL & " FROM (TIPOFOLHA F LEFT JOIN FIN_ESPECIE_PAGTO_FOLHA EF "
        ' A blank or whitespace-only pCodEspecie drops the species condition, so links of any
        ' species join in, and a folha linked to several species appears once per link.
        If Trim(pCodEspecie) <> "" Then
            sSQL = sSQL & " ON (F.tflCodFolha=EF.CodFolha NULL"
            sSQL = sSQL & "     AND EF.CodEmpresa NULL=$[" & mCodEmpresa & "]"
            sSQL = sSQL & "     AND EF.CodEspecie NULL=$[" & UCase(pCodEspecie) & "]))"
        Else
            sSQL = sSQL & " ON (F.tflCodFolha=EF.CodFolha NULL"
            sSQL = sSQL & "     AND EF.CodEmpresa NULL=$[" & mCodEmpresa & "]))"
        End If
        sSQL = sSQL & " ORDER BY F.tflCodFolha ASC"

        With oSQL
            If .CR_Traduz(sSQL) Then
                ' Any previous open recordset is closed before the new result replaces it.
                If Not mDset Is Nothing AndAlso mDset.State <> ADODB.ObjectStateEnum.adStateClosed Then mDset.Close()
                mDset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Espécie Pagamento: BuscaVincFolha", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        ' With no rows, Retorno is 1 and the properties keep their earlier values.
        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If

        sMoveDados()

        Exit Sub
MyError:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Espécie Pagamento: BuscaVincFolha", 0)
        mRetorno = 2
        Exit Sub
    End Sub


    ''' <summary>
    ''' pModo 0 deletes the link for the company, species and folha; any other value inserts it. The
    ''' species is upper-cased in both cases. Outcome is 0 or 2 in Retorno, and neither the
    ''' connection nor BDClasse is checked first.
    ''' </summary>
    Public Sub ProcessaVincFolha(ByVal pCodEspecie As String, ByVal pCodFolha As String, ByVal pModo As Short)
        On Error GoTo MyError
        Dim sSQL As String
        sSQL = ""

        If pModo = 0 Then
            sSQL = "DELETE FROM FIN_ESPECIE_PAGTO_FOLHA"
            sSQL = sSQL & " WHERE CodEmpresa = $[" & mCodEmpresa & "]"
            sSQL = sSQL & " AND CodEspecie=$[" & UCase(pCodEspecie)
            sSQL = sSQL & "] AND CodFolha=$[" & pCodFolha & "]"

            With oSQL
                If .CR_Traduz(sSQL) Then
                    mCnx.Execute(.CR_SQLGerado)
                Else
                    oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Perfil: ProcessaVincFolha", 0)
                    mRetorno = 2
                    Exit Sub
                End If
            End With

        Else
            sSQL = "INSERT INTO FIN_ESPECIE_PAGTO_FOLHA "
            sSQL = sSQL & "(CodEmpresa, CodEspecie,CodFolha)"
            sSQL = sSQL & " VALUES ("
            sSQL = sSQL & "$[" & mCodEmpresa
            sSQL = sSQL & "],$[" & UCase(pCodEspecie)
            sSQL = sSQL & "],$[" & pCodFolha & "])"

        End If

        ' Translates and runs the statement built in the branch above.
        With oSQL
            If .CR_Traduz(sSQL) Then
                mCnx.Execute(.CR_SQLGerado)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Perfil: ProcessaVincFolha", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        mRetorno = 0

        Exit Sub
MyError:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Perfil: ProcessaVincFolha", 0)
        mRetorno = 2
        Exit Sub


    End Sub


    Property CodEmpresa() As String
        Get
            CodEmpresa = mCodEmpresa
        End Get

        Set(ByVal vNewValue As String)
            mCodEmpresa = vNewValue
        End Set
    End Property

    Property CodEspecie() As String
        Get
            CodEspecie = mCodEspecie
        End Get

        Set(ByVal vNewValue As String)
            mCodEspecie = vNewValue
        End Set
    End Property

    Property CodFolha() As String
        Get
            CodFolha = mCodFolha
        End Get

        Set(ByVal vNewValue As String)
            mCodFolha = vNewValue
        End Set
    End Property

    Property BDConexao() As ADODB.Connection
        Get
            BDConexao = mCnx
        End Get

        Set(ByVal vNewValue As ADODB.Connection)
            mCnx = vNewValue
            ' Setting the connection also marks mTotalSet.
            mTotalSet = True
        End Set
    End Property

    ReadOnly Property Retorno() As Short
        Get
            Retorno = mRetorno
        End Get
    End Property

    WriteOnly Property TotalSet() As Boolean

        Set(ByVal Value As Boolean)
            mTotalSet = Value
        End Set
    End Property

    WriteOnly Property BDClasse() As Short

        Set(ByVal Value As Short)
            mTipoBanco = Value
        End Set
    End Property

    WriteOnly Property OrdemSet() As Short

        Set(ByVal Value As Short)
            mOrdemSet = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads the row matching all three key properties, joined through the WHERE clause to
    ''' TIPOFOLHA. A link without a TIPOFOLHA row therefore returns nothing and sets Retorno 1.
    ''' </summary>
    Sub MontaSet()
        On Error GoTo MyError

        Dim sSQL As String
        sSQL = ""

        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If

        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' The old recordset is closed and replaced before the query result is assigned.
        If Not mDset Is Nothing AndAlso mDset.State <> ADODB.ObjectStateEnum.adStateClosed Then mDset.Close()
        mDset = Nothing
        mDset = New ADODB.Recordset

        sSQL = "SELECT F.*, EF.CodEspecie FROM FIN_ESPECIE_PAGTO_FOLHA EF, TIPOFOLHA F"
        sSQL = sSQL & " WHERE "
        sSQL = sSQL & " F.tflCodFolha = EF.CodFolha"
        sSQL = sSQL & " AND EF.CodEmpresa =$[" & mCodEmpresa & "]"
        sSQL = sSQL & " AND EF.CodEspecie =$[" & mCodEspecie & "]"
        sSQL = sSQL & " AND EF.CodFolha =$[" & mCodFolha & "]"

        With oSQL
            If .CR_Traduz(sSQL) Then
                mDset = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If

        sMoveDados()

        Exit Sub
MyError:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)
        mRetorno = 2
        Exit Sub

    End Sub

    ''' <summary>
    ''' Reports whether a row with the current CodEmpresa, CodEspecie and CodFolha exists, and
    ''' stores the answer in mChaveExiste. It leaves Retorno and mDset untouched. Its local
    ''' recordset is released at Exit_Function, which the error handler also reaches through Resume.
    ''' </summary>
    Public Function BuscaChave() As Boolean
        On Error GoTo MyError
        Dim sSQL As String
        Dim dSet As ADODB.Recordset

        sSQL = ""
        mBuscaChave = False
        BuscaChave = False

        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: BuscaChave", 1)
            Exit Function
        End If

        If mTipoBanco = -1 Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: BuscaChave", 1)
            Exit Function
        End If

        sSQL = "SELECT * FROM FIN_ESPECIE_PAGTO_FOLHA"
        sSQL = sSQL & " WHERE "
        sSQL = sSQL & " CodEmpresa =$[" & mCodEmpresa & "]"
        sSQL = sSQL & " AND CodEspecie =$[" & mCodEspecie & "]"
        sSQL = sSQL & " AND CodFolha =$[" & mCodFolha & "]"

        With oSQL
            If .CR_Traduz(sSQL) Then
                dSet = mCnx.Execute(.CR_SQLGerado, , 0)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: BuscaChave", 0)
                ' A translation failure jumps to cleanup with mBuscaChave still False, so a
                ' following Salva is refused.
                GoTo Exit_Function
            End If
        End With


        If dSet.EOF Then
            mChaveExiste = False
        Else
            mChaveExiste = True
        End If

        ' Set only here, after the query succeeded, so Salva can trust mChaveExiste.
        mBuscaChave = True
        BuscaChave = mChaveExiste
Exit_Function:

        If Not dSet Is Nothing AndAlso dSet.State = ADODB.ObjectStateEnum.adStateOpen Then dSet.Close()
        dSet = Nothing
        Exit Function
MyError:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: BuscaChave", 0)
        mBuscaChave = False
        BuscaChave = False
        Resume Exit_Function
    End Function

    ''' <summary>
    ''' pModo 1 inserts, and only when the last BuscaChave found no row. Any other pModo updates,
    ''' and only when the row exists. Example: after BuscaChave returned False, Salva(1) inserts
    ''' while Salva(0) reports an error and sets Retorno 2.
    ''' </summary>
    Sub Salva(ByVal pModo As Short)
        On Error GoTo MyError

        Dim sSQL As String
        sSQL = ""

        If mBuscaChave = False Then
            oErr.CR_ExibeErros(1024, "", vbCritical, "Método: Salva", 1)
            mRetorno = 2
            Exit Sub
        End If

        Dim iModo As Short

        If mChaveExiste = False Then
            If pModo = 1 Then
                iModo = 1
            Else
                oErr.CR_ExibeErros(45, "", vbCritical, "Método: Salva", 0)
                mRetorno = 2
                Exit Sub
            End If
        Else
            If pModo = 1 Then
                oErr.CR_ExibeErros(15, "", vbCritical, "Método: Salva", 0)
                mRetorno = 2
                Exit Sub
            Else
                iModo = 0
            End If

        End If

' Re-entry point used by the error handler to rebuild and re-execute the statement.
Monta_SQL:
        If iModo = 1 Then
            sSQL = "INSERT INTO FIN_ESPECIE_PAGTO_FOLHA("
            sSQL = sSQL & "CodEmpresa,"
            sSQL = sSQL & "CodEspecie,"
            sSQL = sSQL & "CodFolha)"
            sSQL = sSQL & " VALUES ("
            sSQL = sSQL & "$[" & mCodEmpresa & "],"
            sSQL = sSQL & "$[" & mCodEspecie & "],"
            sSQL = sSQL & "$[" & mCodFolha & "])"
        Else
            sSQL = "UPDATE FIN_ESPECIE_PAGTO_FOLHA SET "
            sSQL = sSQL & " CodFolha =$[" & mCodFolha & "]"
            sSQL = sSQL & " WHERE "
            sSQL = sSQL & " CodEmpresa =$[" & mCodEmpresa & "]"
            sSQL = sSQL & " AND CodEspecie =$[" & mCodEspecie & "]"
            sSQL = sSQL & " AND CodFolha =$[" & mCodFolha & "]"

        End If

        With oSQL
            If .CR_Traduz(sSQL) Then
                mCnx.Execute(.CR_SQLGerado)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: Salva", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        mRetorno = 0

Exit_Sub:
        Exit Sub
MyError:
        ' When oErr.CR_ExibeErros returns 4, execution resumes at Monta_SQL and retries with the
        ' current property values; any other answer ends with Retorno 2.
        If CShort(oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Salva", 0)) = 4 Then Resume Monta_SQL
        mRetorno = 2
        Resume Exit_Sub
    End Sub

    ''' <summary>
    ''' Copies the current mDset row into CodEspecie, CodFolha (from tflCodFolha) and NomeFolha
    ''' (from tflDenominRotina), turning DBNull into "". Retorno becomes 0, or 1 when there is no
    ''' recordset or it is at end. A column missing from mDset falls into the error handler with
    ''' Retorno 2.
    ''' </summary>
    Private Sub sMoveDados()
        On Error GoTo MyError

        If mDset Is Nothing Then
            mRetorno = 1
            Exit Sub
        End If

        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If

        If (IsDBNull(mDset.Fields("CodEspecie").Value)) Then
            mCodEspecie = ""
        Else
            mCodEspecie = mDset.Fields("CodEspecie").Value
        End If

        If (IsDBNull(mDset.Fields("tflCodFolha").Value)) Then
            mCodFolha = ""
        Else
            mCodFolha = mDset.Fields("tflCodFolha").Value
        End If

        If (IsDBNull(mDset.Fields("tflDenominRotina").Value)) Then
            mNomeFolha = ""
        Else
            mNomeFolha = mDset.Fields("tflDenominRotina").Value
        End If

        mRetorno = 0

        Exit Sub
MyError:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MoveDados", 0)
        mRetorno = 2
    End Sub

    ''' <summary>
    ''' Deletes the row matching all three key properties, reporting 0 or 2 in Retorno.
    ''' </summary>
    Public Sub Exclui()
        On Error GoTo MyError
        Dim sSQL As String

        sSQL = "DELETE FROM FIN_ESPECIE_PAGTO_FOLHA"
        sSQL = sSQL & " WHERE "
        sSQL = sSQL & " CodEmpresa =$[" & mCodEmpresa & "]"
        sSQL = sSQL & " AND CodEspecie =$[" & mCodEspecie & "]"
        sSQL = sSQL & " AND CodFolha =$[" & mCodFolha & "]"

        With oSQL
            If .CR_Traduz(sSQL) Then
                mCnx.Execute(.CR_SQLGerado)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: Exclui", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        mRetorno = 0

        Exit Sub
MyError:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Exclui", 0)
        mRetorno = 2
    End Sub

    ''' <summary>
    ''' Advances mDset with errors suppressed by On Error Resume Next. Retorno is 1 at end or
    ''' without a recordset; otherwise sMoveDados sets it, so a caller can loop while Retorno is 0.
    ''' </summary>
    Sub LeProximo()
        On Error Resume Next
        If mDset Is Nothing Then
            mRetorno = 1
            Exit Sub
        End If

        mDset.MoveNext()
        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If

        sMoveDados()

    End Sub
    Private Sub Class_Initialize_VB6()
    End Sub

    ''' <summary>
    ''' Closes the recordset if it is still open and drops both references; the connection object
    ''' itself is not closed here.
    ''' </summary>
    Private Sub Class_Terminate_VB6()
        On Error Resume Next

        If Not mDset Is Nothing AndAlso mDset.State <> ADODB.ObjectStateEnum.adStateClosed Then mDset.Close()
        mDset = Nothing
        mCnx = Nothing

    End Sub

    ''' <summary>
    ''' Resets the key state. mTipoBanco is set to -1 so that queries refuse to run until BDClasse
    ''' is assigned.
    ''' </summary>
    Public Sub New()
        mChaveExiste = False
        mBuscaChave = False
        mCnx = Nothing
        mDset = Nothing
        mTipoBanco = -1
        mCodEmpresa = ""
        mCodEspecie = ""
        mCodFolha = ""
        mNomeFolha = ""
        Class_Initialize_VB6()
    End Sub

#Region "Dispose"
    Public Sub Dispose() Implements IDisposable.Dispose
        ' não mude esse código. Coloque o código de limpeza acima.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Runs the same cleanup whatever the disposing flag is.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6()
    End Sub
#End Region

End Class
