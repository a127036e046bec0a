' Reads and writes rows of the SIS_CONFIG_B1 table, each holding server, user, company database,
' license server and port settings keyed by Codigo. A caller supplies a connection through
' BDConexao and a database type through BDClasse, then fills the key and properties. It then calls
' MontaSet and LeProximo to load rows, BuscaChave to test the key, Salva to insert or update, or
' Exclui to delete. SQL text is built with % before numeric values and $[...] around text values,
' passed to oSQL.CR_Traduz, and only the statement it yields in CR_SQLGerado is executed. Outcomes
' are reported through Retorno: 0 success, 1 no row or end of data, 2 error.
Option Strict Off
Option Explicit On

Imports VBLibrary.VB6Methods
Imports VBLibrary.VB6SpecialMethods

''' <summary>
''' Holds one row's column values in private fields, plus the open recordset used for sequential
''' reading; Dispose closes that recordset.
''' </summary>
Friend Class o77ConfigB1
    Implements IDisposable

    '---------------------------------------------------------------------------------------
    ' Module      : o77ConfigB1
    ' DateTime    : 23/01/2013 11:03
    ' Purpose     : classe geradora da entidade SIS_CONFIG_B1 do banco de dados
    ' Obs         : Classe gerada automaticamente pelo gerador de servidor
    '---------------------------------------------------------------------------------------

    Const ctObj As String = "o77ConfigB1"

    ' local variable(s) to hold property value(s)
    ' chaves
    Private mChaveExiste As Boolean
    ' define se a funcao BuscaChave foi executada
    Private mBuscaChave As Boolean
    ' propriedades internas
    Private mCnx As ADODB.Connection
    ''' <summary>
    ''' Recordset opened by MontaSet, read by sMoveDados and advanced by LeProximo; MontaSet closes
    ''' any previous one before reopening, and Dispose closes it.
    ''' </summary>
    Private mDset As ADODB.Recordset
    ''' <summary>
    ''' Result of the last MontaSet, LeProximo, Salva or Exclui: 0 success, 1 no row found or end
    ''' reached, 2 error already shown to the user.
    ''' </summary>
    Private mRetorno As Short
    ''' <summary>
    ''' When True, MontaSet loads every row ordered by Codigo; when False, only the row whose Codigo
    ''' equals the Codigo property.
    ''' </summary>
    Private mTotalSet As Boolean
    Private mOrdemSet As Short
    ''' <summary>
    ''' Set to -1 by the constructor; MontaSet and BuscaChave refuse to run while it still holds -1,
    ''' so BDClasse must be assigned first.
    ''' </summary>
    Private mTipoBanco As Short
    ' propriedades expostas
    Private mCodigo As Integer 'recebe o valor do campo codigo do banco de dados
    Private mServer As String = "" 'recebe o valor do campo server do banco de dados
    Private mUserName As String = "" 'recebe o valor do campo username do banco de dados
    ''' <summary>
    ''' Kept as supplied by the caller; Salva writes it after passing it through EncryptString with
    ''' mode 1, and sMoveDados fills it from the column passed through mode 2.
    ''' </summary>
    Private mPassword As String = "" 'recebe o valor do campo password do banco de dados
    Private mCompanyDB As String = "" 'recebe o valor do campo companydb do banco de dados
    Private mDbServerType As Short 'recebe o valor do campo dbservertype do banco de dados
    Private mDbUserName As String = "" 'recebe o valor do campo dbusername do banco de dados
    ''' <summary>
    ''' Handled the same way as mPassword on save and load.
    ''' </summary>
    Private mDbPassword As String = "" 'recebe o valor do campo dbpassword do banco de dados
    Private mLicenseServer As String = "" 'recebe o valor do campo licenseserver do banco de dados
    Private mSLDServer As String = "" 'recebe o valor do campo sldserver do banco de dados
    ''' <summary>
    ''' Port values are kept as text and written inside $[...] like the other text columns.
    ''' </summary>
    Private mPort As String = ""
    Private mLicenseServerPort As String = ""
    Private mSLDServerPort As String = ""
    Private mConexaoAtiva As Boolean

    ''' <summary>
    ''' Suggests the next key as the highest Codigo plus one: a table whose top Codigo is 7 yields
    ''' 8, an empty table yields 1, and any error yields -1.
    ''' </summary>
    Public Function ProximoRegistro() As Integer

        ' retorna o menor inteiro possivel da chave para fazer cadastro de novo registro

        Dim TipoBanco As Object
        Dim oRs As ADODB.Recordset
        Dim sSQL As String = ""

        If TipoBanco = (-1) Then
            MsgBox6("o77ConfigB1:Tipo do Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: ProximoRegistro")
            Exit Function
        End If

        On Error GoTo erro_ProximoRegistro

        sSQL = "SELECT Max(Codigo) as M "
        sSQL &= " FROM SIS_CONFIG_B1"

        ' Queries through the shared login connection rather than this instance's mCnx, so it can
        ' run before BDConexao is assigned.
        oRs = CR77LibLogin.HSIS.BDConexao.Execute(sSQL)

        If oRs.EOF Then
            ProximoRegistro = 1
        Else
            ' Max over an empty table returns one row with a NULL value, which is treated the same
            ' as no row.
            If IsDBNull(oRs.Fields("m").Value) Then
                ProximoRegistro = 1
            Else
                ProximoRegistro = oRs.Fields("m").Value + 1
            End If
        End If

Exit_ProximoRegistro:

        ' Reached on both the normal and the error path, so the recordset is closed either way.
        If Not oRs Is Nothing Then oRs.Close()
        oRs = Nothing

        Exit Function

erro_ProximoRegistro:
        ' The error handler reports the error, sets the result to -1 and resumes at the cleanup
        ' label.
        CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: ProximoRegistro")
        ProximoRegistro = (-1)
        Resume Exit_ProximoRegistro

    End Function

    Public Property Codigo() As Integer
        Get
            Codigo = mCodigo
        End Get
        Set(ByVal Value As Integer)
            mCodigo = Value
        End Set
    End Property

    Public Property Server() As String
        Get
            Server = mServer
        End Get
        Set(ByVal Value As String)
            mServer = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            UserName = mUserName
        End Get
        Set(ByVal Value As String)
            mUserName = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Password = mPassword
        End Get
        Set(ByVal Value As String)
            mPassword = Value
        End Set
    End Property

    Public Property CompanyDB() As String
        Get
            CompanyDB = mCompanyDB
        End Get
        Set(ByVal Value As String)
            mCompanyDB = Value
        End Set
    End Property

    Public Property DbServerType() As Short
        Get
            DbServerType = mDbServerType
        End Get
        Set(ByVal Value As Short)
            mDbServerType = Value
        End Set
    End Property

    Public Property DbUserName() As String
        Get
            DbUserName = mDbUserName
        End Get
        Set(ByVal Value As String)
            mDbUserName = Value
        End Set
    End Property

    Public Property DbPassword() As String
        Get
            DbPassword = mDbPassword
        End Get
        Set(ByVal Value As String)
            mDbPassword = Value
        End Set
    End Property

    Public Property LicenseServer() As String
        Get
            LicenseServer = mLicenseServer
        End Get
        Set(ByVal Value As String)
            mLicenseServer = Value
        End Set
    End Property

    Public Property SLDServer() As String
        Get
            SLDServer = mSLDServer
        End Get
        Set(ByVal Value As String)
            mSLDServer = Value
        End Set
    End Property

    Public Property LicenseServerPort() As String
        Get
            Return mLicenseServerPort
        End Get
        Set(ByVal Value As String)
            mLicenseServerPort = Value
        End Set
    End Property


    Public Property SLDServerPort() As String
        Get
            Return mSLDServerPort
        End Get
        Set(ByVal Value As String)
            mSLDServerPort = Value
        End Set
    End Property


    Public Property Port() As String
        Get
            Return mPort
        End Get
        Set(ByVal Value As String)
            mPort = Value
        End Set
    End Property


    ''' <summary>
    ''' Assigning the connection also switches MontaSet to loading all rows, so TotalSet = False
    ''' must be set after BDConexao when a single row is wanted.
    ''' </summary>
    Public Property BDConexao() As ADODB.Connection
        Set(ByVal Value As ADODB.Connection)
            mCnx = Value
            mTotalSet = True
        End Set
        Get
            BDConexao = mCnx
        End Get
    End Property

    ''' <summary>
    ''' Read after each operation to tell success (0), no data (1) and error (2) apart.
    ''' </summary>
    Public ReadOnly Property Retorno() As Short
        Get
            Retorno = mRetorno
        End Get
    End Property

    Public WriteOnly Property TotalSet() As Boolean
        Set(ByVal Value As Boolean)
            mTotalSet = Value
        End Set
    End Property

    Public WriteOnly Property BDClasse() As Short
        Set(ByVal Value As Short)
            mTipoBanco = Value
        End Set
    End Property

    Public WriteOnly Property OrdemSet() As Short
        Set(ByVal Value As Short)
            mOrdemSet = Value
        End Set
    End Property

    Public ReadOnly Property ConexaoAtiva() As Boolean
        Get
            ConexaoAtiva = mConexaoAtiva
        End Get
    End Property

    ''' <summary>
    ''' Opens the class recordset and loads its first row into the properties through sMoveDados,
    ''' which sets Retorno to 0. If no row matches, Retorno becomes 1 and the properties keep their
    ''' previous values.
    ''' </summary>
    Public Sub MontaSet()

        On Error GoTo erro_MontaSet

        Dim sSQL As String = ""

        ' Error 1002 is shown and Retorno set to 2 when no connection was supplied.
        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If

        If mTipoBanco = (-1) Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSet", 1)
            mRetorno = 2
            Exit Sub
        End If

        ' Closes a recordset left open by an earlier call before replacing it.
        If Not mDset Is Nothing AndAlso mDset.State <> ADODB.ObjectStateEnum.adStateClosed Then mDset.Close()
        mDset = Nothing
        mDset = New ADODB.Recordset

        sSQL = "SELECT * FROM SIS_CONFIG_B1"


        If mTotalSet = False Then
            ' With Codigo 5 this yields "SELECT * FROM SIS_CONFIG_B1 WHERE Codigo = %5", which
            ' CR_Traduz turns into the statement actually run.
            sSQL &= " WHERE Codigo = %" & mCodigo
        Else
            sSQL &= " ORDER BY Codigo ASC "
        End If

        With oSQL

            If .CR_Traduz(sSQL, False) Then
                mDset = mCnx.Execute(.CR_SQLGerado)
            Else
                ' When translation fails, the translator's message and the generated SQL are shown
                ' together under error 1019.
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
                mRetorno = 2
                Exit Sub
            End If
        End With

        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        Else
            sMoveDados()
        End If

Exit_MontaSet:
        Exit Sub

erro_MontaSet:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)
        mRetorno = 2
        Resume Exit_MontaSet

    End Sub

    ''' <summary>
    ''' Runs a keyed SELECT and returns True if a row with the current Codigo exists, copying the
    ''' answer into mChaveExiste. mBuscaChave becomes True only when the query actually ran. Early
    ''' exits for a missing connection or database type return False and leave mChaveExiste
    ''' unchanged.
    ''' </summary>
    Public Function BuscaChave() As Boolean

        ' funcao que verifica se existe os dados na chave no banco de dados
        ' retorna em mChaveExiste o status da existencia do registro e em mRetorno o 
        ' erro gerado na rotina

        On Error GoTo erro_BuscaChave

        Dim sSQL As String = ""

        ' Cleared first so any early exit or error reports that no check completed.
        mBuscaChave = False
        BuscaChave = False

        If mCnx Is Nothing Then
            oErr.CR_ExibeErros(1002, "", vbCritical, "Método: BuscaChave", 1)
            Exit Function
        End If

        If mTipoBanco = (-1) Then
            oErr.CR_ExibeErros(1020, "", vbCritical, "Método: BuscaChave", 1)
            Exit Function
        End If

        sSQL = "SELECT * FROM SIS_CONFIG_B1"

        sSQL &= " WHERE Codigo = %" & mCodigo

        Dim oDset As ADODB.Recordset

        With oSQL
            If .CR_Traduz(sSQL, False) Then
                ' Uses a local recordset so the class recordset and the loaded properties are not
                ' disturbed.
                oDset = mCnx.Execute(.CR_SQLGerado)
            Else
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: BuscaChave", 0)
                GoTo Exit_BuscaChave
            End If
        End With

        If oDset.EOF Then
            mChaveExiste = False
            BuscaChave = False
        Else
            mChaveExiste = True
            BuscaChave = True
        End If

        mBuscaChave = True

Exit_BuscaChave:
        ' Reached on every path after the query, so the local recordset is closed whether or not
        ' the lookup succeeded.
        If Not oDset Is Nothing AndAlso oDset.State <> ADODB.ObjectStateEnum.adStateClosed Then oDset.Close()
        oDset = Nothing

        Exit Function

erro_BuscaChave:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: BuscaChave", 0)
        mBuscaChave = False
        BuscaChave = False
        Resume Exit_BuscaChave

    End Function

    ''' <summary>
    ''' Writes the current properties as an INSERT when pModo is 1, or as an UPDATE for any other
    ''' value. The requested mode must agree with BuscaChave: saving Codigo 3 with pModo 1 while row
    ''' 3 exists shows error 15 and sets Retorno to 2. Updating a missing row shows error 45.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short)

        On Error GoTo erro_Salva

        Dim sSQL As String = ""

        Dim Modo As Short, Erro As Short
        Dim NovoPass As String = ""
        Dim NovoPassB1 As String = ""

        Erro = BuscaChave()

        ' verifica se ja existe a chave e se foi passado o modo correto
        ' modo 1 = inclusao 0 = alteracao

        If Not mChaveExiste Then
            If pModo = 1 Then
                Modo = 1
            Else
                Erro = oErr.CR_ExibeErros(45, "", vbCritical, "Método: Salva", 0)
                mRetorno = 2
                GoTo Exit_Salva
            End If
        Else
            If pModo <> 1 Then
                Modo = 0
            Else
                Erro = oErr.CR_ExibeErros(15, "", vbCritical, "Método: Salva", 0)
                mRetorno = 2
                GoTo Exit_Salva
            End If
        End If

        ' Both password properties are transformed before being written; the properties themselves
        ' keep the caller's values.
        NovoPass = EncryptString("a2m8x7h5", mPassword, 1)
        NovoPassB1 = EncryptString("a2m8x7h5", mDbPassword, 1)

' Retry target: when the user chooses Retry in the error dialog, execution resumes here,
' rebuilding and re-running the statement.
Try_Salva:

        If Modo = 1 Then
            ' The column list and the VALUES list must stay in the same order; Port comes before
            ' LicenseServerPort and SLDServer.
            sSQL = "INSERT INTO SIS_CONFIG_B1("
            sSQL &= " Codigo,"
            sSQL &= " Server,"
            sSQL &= " UserName,"
            sSQL &= " Password,"
            sSQL &= " CompanyDB,"
            sSQL &= " DbServerType,"
            sSQL &= " DbUserName,"
            sSQL &= " DbPassword,"
            sSQL &= " LicenseServer,"
            sSQL &= " Port, "
            sSQL &= " LicenseServerPort,"
            sSQL &= " SLDServer,"
            sSQL &= " SLDServerPort"
            sSQL &= ")VALUES("
            sSQL &= "%" & mCodigo & ","
            sSQL &= "$[" & mServer & "],"
            sSQL &= "$[" & mUserName & "],"
            sSQL &= "$[" & NovoPass & "],"
            sSQL &= "$[" & mCompanyDB & "],"
            sSQL &= "%" & mDbServerType & ","
            sSQL &= "$[" & mDbUserName & "],"
            sSQL &= "$[" & NovoPassB1 & "],"
            sSQL &= "$[" & mLicenseServer & "],"
            sSQL &= "$[" & mPort & "],"
            sSQL &= "$[" & mLicenseServerPort & "],"
            sSQL &= "$[" & mSLDServer & "],"
            sSQL &= "$[" & mSLDServerPort & "])"
        Else
            ' Every column except the key is rewritten, and the WHERE clause limits the update to
            ' the current Codigo.
            sSQL = "UPDATE SIS_CONFIG_B1 SET "
            sSQL &= " Server = $[" & mServer & "],"
            sSQL &= " UserName = $[" & mUserName & "],"
            sSQL &= " Password = $[" & NovoPass & "],"
            sSQL &= " CompanyDB = $[" & mCompanyDB & "],"
            sSQL &= " DbServerType = %" & mDbServerType & ","
            sSQL &= " DbUserName = $[" & mDbUserName & "],"
            sSQL &= " DbPassword = $[" & NovoPassB1 & "],"
            sSQL &= " LicenseServer = $[" & mLicenseServer & "],"
            sSQL &= " Port = $[" & mPort & "],"
            sSQL &= " LicenseServerPort = $[" & mLicenseServerPort & "],"
            sSQL &= " SLDServer = $[" & mSLDServer & "],"
            sSQL &= " SLDServerPort = $[" & mSLDServerPort & "]"
            sSQL &= " WHERE "
            sSQL &= " Codigo = %" & mCodigo
        End If

        With oSQL
            If .CR_Traduz(sSQL, False) Then
                mCnx.Execute(.CR_SQLGerado, , -1)
            Else
                Erro = oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: Salva", 0)
                mRetorno = 2
                GoTo Exit_Salva
            End If
        End With

        ' Only reached after the statement executed without raising an error.
        mRetorno = 0

Exit_Salva:

        Exit Sub

erro_Salva:
        Erro = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Salva", 0)
        ' The error dialog's answer decides between retrying the statement and giving up with
        ' Retorno 2.
        If Erro = MsgBoxResult.Retry Then Resume Try_Salva
        mRetorno = 2
        Resume Exit_Salva

    End Sub

    ''' <summary>
    ''' Deletes the row for the current Codigo only when BuscaChave finds it; a missing row gives
    ''' Retorno 1 and no statement is run.
    ''' </summary>
    Public Sub Exclui()

        On Error GoTo erro_Exclui

        Dim sSQL As String = ""

        Dim Erro As Short

        Erro = BuscaChave()

        If mChaveExiste Then
            sSQL = "DELETE FROM SIS_CONFIG_B1 "
            sSQL &= " WHERE Codigo = %" & mCodigo
        Else
            mRetorno = 1
            GoTo Exit_Exclui
        End If

        With oSQL
            If .CR_Traduz(sSQL, False) Then
                mCnx.Execute(.CR_SQLGerado, , -1)
            Else
                ' Translation and runtime errors here are reported with the "Salva" method label.
                oErr.CR_ExibeErros(1019, .CR_MsgErro & vbNewLine & .CR_SQLGerado, vbCritical, "Método: Salva", 0)
                mRetorno = 2
                GoTo Exit_Exclui
            End If
        End With

        mRetorno = 0

Exit_Exclui:
        Exit Sub

erro_Exclui:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Salva", 0)
        mRetorno = 2
        Resume Exit_Exclui

    End Sub

    ''' <summary>
    ''' Copies the recordset's current row into the private fields. Text columns are prefixed with
    ''' "" so a NULL becomes an empty string. Numeric columns are prefixed with 0 and converted back
    ''' under Option Strict Off: a Codigo of 12 becomes "012" and then 12, and a NULL becomes "0"
    ''' and then 0.
    ''' </summary>
    Private Sub sMoveDados()

        On Error GoTo erro_MoveDados

        Dim NovoPass As String = ""
        Dim NovoPassB1 As String = ""

        If mDset Is Nothing Then
            mRetorno = 1
            Exit Sub
        End If

        If mDset.EOF Then
            mRetorno = 1
            Exit Sub
        End If

        ' Both password columns pass through EncryptString with mode 2 before being stored, the
        ' reverse direction of Salva's mode 1.
        NovoPass = EncryptString("a2m8x7h5", ByVal6(mDset.Fields("Password").Value), 2)
        NovoPassB1 = EncryptString("a2m8x7h5", ByVal6(mDset.Fields("DbPassword").Value), 2)

        mCodigo = 0 & mDset.Fields("Codigo").Value
        mServer = "" & mDset.Fields("Server").Value
        mUserName = "" & mDset.Fields("UserName").Value
        mPassword = "" & NovoPass
        mCompanyDB = "" & mDset.Fields("CompanyDB").Value
        mDbServerType = 0 & mDset.Fields("DbServerType").Value
        mDbUserName = "" & mDset.Fields("DbUserName").Value
        mDbPassword = "" & NovoPassB1
        mLicenseServer = "" & mDset.Fields("LicenseServer").Value
        mPort = "" & mDset.Fields("Port").Value
        mLicenseServerPort = "" & mDset.Fields("LicenseServerPort").Value
        mSLDServer = "" & mDset.Fields("SLDServer").Value
        mSLDServerPort = "" & mDset.Fields("SLDServerPort").Value

        mRetorno = 0

Exit_sMoveDados:
        Exit Sub

erro_MoveDados:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MoveDados", 0)
        mRetorno = 2
        Resume Exit_sMoveDados

    End Sub

    ''' <summary>
    ''' Sets the starting state: no connection or recordset, database type -1 (not yet given) and no
    ''' key check done.
    ''' </summary>
    Private Sub Class_Initialize_VB6()
        mCnx = Nothing
        mDset = Nothing
        mTipoBanco = -1
        mChaveExiste = False
        mBuscaChave = False

    End Sub

    ''' <summary>
    ''' Errors are ignored so cleanup can run even on a half-built state; the connection reference
    ''' is dropped but the connection itself is not closed.
    ''' </summary>
    Private Sub Class_Terminate_VB6()

        On Error Resume Next

        If Not mDset Is Nothing AndAlso mDset.State <> ADODB.ObjectStateEnum.adStateClosed Then mDset.Close()
        mDset = Nothing
        mCnx = Nothing

    End Sub

    ''' <summary>
    ''' Advances the recordset opened by MontaSet and loads the new row; at the end of data Retorno
    ''' becomes 1 and the properties keep the last row's values.
    ''' </summary>
    Public Sub LeProximo()

        ' metodo utilizado para moveNext e leitura de proximo registro
        ' faz a leitura sequencial do recordset local da classe

        On Error Resume Next

        If mDset Is Nothing Then
            mRetorno = 1
            Exit Sub
        End If

        mDset.MoveNext()

        If mDset.EOF Then
            mRetorno = 1
        Else
            sMoveDados()
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        ' Runs the initial state setup so mTipoBanco starts at -1.
        Class_Initialize_VB6()
    End Sub

#Region "IDisposable Support"

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs the same cleanup as the class's terminate routine and skips finalization, since no
        ' finalizer work remains.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Closes the recordset and drops the references. The connection is not closed here and stays with whoever
        ' supplied it.
        Class_Terminate_VB6()
    End Sub

#End Region

End Class
