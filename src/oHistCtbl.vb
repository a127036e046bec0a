' Loads, walks, saves and deletes rows of HISTORICO_CONTABIL through an ADO connection the caller
' supplies in BD. The caller sets CodEmpresa, and CodHistorico where needed, then calls MontaSet
' to open every row of that company or MontaSetAux to open a single key. Each of those copies the
' first row into the properties through sMoveDados, and LeProximo moves on through the same
' recordset. Salva and Exclui build their own statements from the current property values.
' Failures are reported through Retorno and CR_TrataErros rather than thrown, so callers must
' check Retorno after every call.
Imports ADODB
Imports CR77Lib.oLib
Imports CR77Lib.oErr
Imports VBLibrary.VB6Methods

Friend Class oHistCtbl : Implements IDisposable

    Private mvarCn As Connection = Nothing 'variável local para armazenar a referência recebida
    Private mvarDset As Recordset = Nothing 'variável local para armazenar a referência recebida
    ''' <summary>
    ''' Besides the listed codes, Salva also returns 15 when it is asked to insert a key that
    ''' already exists, and 45 when it is asked to update a key that no longer exists.
    ''' </summary>
    Private mvarRetorno As Short  '0 - OK; 1 - Registro não encontrado; 2 - Erro
    Private mvarTotalSet As Boolean 'True - totaliza Set; False - não totaliza
    Private mvarTipoBanco As Short 'Tipo de Banco de Dados

    'Variaveis com funcao correlata no banco de dados e/ou tela
    Private mhisCodEmpresa As String = ""
    Private mhisCodHistorico As Short
    Private mhisDenominacao As String = ""
    Private mhisReserva As String = ""

    Public Property CodEmpresa() As String
        Get
            CodEmpresa = mhisCodEmpresa
        End Get
        Set(value As String)
            mhisCodEmpresa = value
        End Set
    End Property
    Public Property CodHistorico() As Short
        Get
            CodHistorico = mhisCodHistorico
        End Get
        Set(value As Short)
            mhisCodHistorico = value
        End Set
    End Property
    Public Property Denominacao() As String
        Get
            Denominacao = mhisDenominacao
        End Get
        Set(value As String)
            mhisDenominacao = value
        End Set
    End Property
    Public Property Reserva() As String
        Get
            Reserva = mhisReserva
        End Get
        Set(value As String)
            mhisReserva = value
        End Set
    End Property

    '(Base de Dados)
    Public Property BD() As Connection
        Get
            BD = mvarCn
        End Get
        Set(value As Connection)
            mvarCn = value
            ' Assigning a connection resets TotalSet to True, so a False value set before BD is
            ' overwritten; set TotalSet after BD to keep it.
            mvarTotalSet = True
        End Set
    End Property

    '(Retorno)
    Public ReadOnly Property Retorno() As Short
        Get
            Retorno = mvarRetorno
        End Get
    End Property

    '(Set total ou separado das informacoes)
    Public WriteOnly Property TotalSet() As Boolean
        Set(value As Boolean)
            mvarTotalSet = value
        End Set
    End Property

    '(Tipo de Banco)
    Public WriteOnly Property TipoBanco() As Short
        Set(value As Short)
            mvarTipoBanco = value
        End Set
    End Property

    ' Abra o conjunto de registros
    Public Sub MontaSet()

        Dim sSQL As String = ""

        ' Without a connection the method shows a message box and returns 2, and the previous
        ' recordset stays as it was.
        If mvarCn Is Nothing Then
            MsgBox6("oHistCtbl:Banco de Dados não informado!" _
             , MsgBoxStyle.Critical, "Método: MontaSet")
            mvarRetorno = 2
            Exit Sub
        End If

        On Error GoTo Trata_Erro
        ' Any recordset left open by an earlier call is closed before it is replaced, so the
        ' object holds only one cursor at a time.
        If Not mvarDset Is Nothing AndAlso mvarDset.State <> ObjectStateEnum.adStateClosed Then mvarDset.Close()
        mvarDset = Nothing
        sSQL = "SELECT * FROM HISTORICO_CONTABIL "
        ' Single quotes are doubled so the code stays inside the SQL literal; for example, A'B is
        ' sent as 'A''B'.
        sSQL = sSQL & " WHERE hisCodEmpresa = '" & Replace(mhisCodEmpresa, "'", "''") & "'"
        sSQL = sSQL & " Order by hisCodHistorico"
        ' The recordset is kept in mvarDset and starts on its first row, and LeProximo later walks
        ' through it.
        mvarDset = mvarCn.Execute(sSQL, , 0)
        ' An empty result sets Retorno to 1 and leaves the properties holding their previous
        ' values.
        If mvarDset.EOF Then
            mvarRetorno = 1
        Else
            ' sMoveDados sets Retorno to 0 once the row has been copied.
            Call sMoveDados()
        End If
        Exit Sub

Trata_Erro:
        Call CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
        mvarRetorno = 2

    End Sub

    ' Abra o conjunto de registros
    Public Sub MontaSetAux()

        Dim sSQL As String = ""

        If mvarCn Is Nothing Then
            MsgBox6("oHistCtbl:Banco de Dados não informado!" _
             , MsgBoxStyle.Critical, "Método: MontaSet")
            mvarRetorno = 2
            Exit Sub
        End If

        On Error GoTo Trata_Erro
        If Not mvarDset Is Nothing AndAlso mvarDset.State <> ObjectStateEnum.adStateClosed Then mvarDset.Close()
        mvarDset = Nothing
        sSQL = "SELECT * FROM HISTORICO_CONTABIL "
        sSQL = sSQL & " WHERE hisCodEmpresa = '" & Replace(mhisCodEmpresa, "'", "''") & "'"
        ' The numeric key is joined without quotes; for example, 7 gives "AND hisCodHistorico =7".
        sSQL = sSQL & " AND hisCodHistorico =" & mhisCodHistorico
        sSQL = sSQL & " Order by hisCodHistorico"
        mvarDset = mvarCn.Execute(sSQL, , 0)
        If mvarDset.EOF Then
            mvarRetorno = 1
        Else
            Call sMoveDados()
        End If
        Exit Sub

Trata_Erro:
        Call CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
        mvarRetorno = 2

    End Sub

    ' Grava o conjunto de registros
    Public Sub Salva(pModo As Short)

        ' pModo 1 asks for an insert, and any other value asks for an update of an existing row.
        Dim sSQL As String
        Dim iInclui As Short

        On Error GoTo Trata_Erro

        sSQL = "SELECT * FROM HISTORICO_CONTABIL "
        sSQL = sSQL & " WHERE hisCodEmpresa = '" & Replace(mhisCodEmpresa, "'", "''") & "'"
        sSQL = sSQL & " AND hisCodHistorico =" & mhisCodHistorico
        ' This query only checks whether the key exists, and its recordset is closed before the
        ' write.
        Dim rsChk As Recordset = mvarCn.Execute(sSQL, , 0)
        Dim bVazio As Boolean = rsChk.EOF
        rsChk.Close()
        ' Missing with mode 1 inserts, missing with another mode returns 45, present with mode 1
        ' returns 15, and present with another mode updates.
        If bVazio Then
            If pModo = 1 Then
                iInclui = 1
            Else
                mvarRetorno = 45 'Não existe mais este registro
                Exit Sub
            End If
        Else
            If pModo = 1 Then
                mvarRetorno = 15 'Já existe um registro com essa chave
                Exit Sub
            End If
            iInclui = 0
        End If

        If iInclui = 1 Then

            ' The INSERT lists no columns, so the values must follow the table's column order:
            ' company, code, description, reserve. The reserve column is always written as NULL.
            sSQL = "INSERT INTO HISTORICO_CONTABIL VALUES("
            sSQL = sSQL & "'" & Replace(mhisCodEmpresa, "'", "''")
            sSQL = sSQL & "'," & mhisCodHistorico
            sSQL = sSQL & ",'" & CR_fCheckTexto(mhisDenominacao)
            sSQL = sSQL & "',NULL)"

        Else

            sSQL = "UPDATE HISTORICO_CONTABIL"
            sSQL = sSQL & " SET hisDenominacao='" & CR_fCheckTexto(mhisDenominacao)
            ' An update also sets hisReserva to NULL, whatever the Reserva property holds.
            sSQL = sSQL & "', hisReserva=NULL"
            sSQL = sSQL & " WHERE hisCodEmpresa = '" & Replace(mhisCodEmpresa, "'", "''") & "'"
            sSQL = sSQL & " AND hisCodHistorico =" & mhisCodHistorico

        End If
        mvarCn.Execute(sSQL)
        mvarRetorno = 0

Sai:
        Exit Sub

Trata_Erro:
        Call CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        ' Resume Sai clears the pending error and leaves the method with Retorno set to 2.
        Resume Sai

    End Sub

    ''' <summary>
    ''' Copies the current row of mvarDset into the fields. A NULL column becomes an empty string,
    ''' or 0 for the code.
    ''' </summary>
    Private Sub sMoveDados()

        On Error GoTo Trata_Erro

        If mvarDset Is Nothing Then
            mvarRetorno = 1
            Exit Sub
        End If
        If mvarDset.EOF Then
            mvarRetorno = 1
            Exit Sub
        End If
        If IsDBNull(mvarDset.Fields("hisCodEmpresa").Value) Then
            mhisCodEmpresa = ""
        Else
            mhisCodEmpresa = mvarDset.Fields("hisCodEmpresa").Value
        End If
        If IsDBNull(mvarDset.Fields("hisCodHistorico").Value) Then
            mhisCodHistorico = 0
        Else
            ' The value is converted to Short, so a stored number outside -32768 to 32767 raises
            ' an error, which the handler below turns into Retorno 2.
            mhisCodHistorico = mvarDset.Fields("hisCodHistorico").Value
        End If
        If IsDBNull(mvarDset.Fields("hisDenominacao").Value) Then
            mhisDenominacao = ""
        Else
            mhisDenominacao = mvarDset.Fields("hisDenominacao").Value
        End If
        If IsDBNull(mvarDset.Fields("hisReserva").Value) Then
            mhisReserva = ""
        Else
            mhisReserva = mvarDset.Fields("hisReserva").Value
        End If

        mvarRetorno = 0

        Exit Sub

Trata_Erro:
        Call CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados")
        mvarRetorno = 2

    End Sub

    Public Sub Exclui()

        Dim sSQL As String = ""

        On Error GoTo Trata_Erro

        ' The delete matches on both key columns. Retorno becomes 0 whether or not a row matched,
        ' because the affected-row count is not read.
        sSQL = "DELETE FROM HISTORICO_CONTABIL WHERE hisCodEmpresa = '" & Replace(mhisCodEmpresa, "'", "''") & "'"
        sSQL = sSQL & " AND hisCodHistorico =" & mhisCodHistorico
        mvarCn.Execute(sSQL)
        mvarRetorno = 0
        Exit Sub

Trata_Erro:
        Call CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2

    End Sub

    ' Mova para o próximo registro do conjunto de registros
    Public Sub LeProximo()

        ' Errors in this method are not passed to CR_TrataErros, and execution simply continues at
        ' the next statement.
        On Error Resume Next
        If mvarDset Is Nothing Then
            mvarRetorno = 1
        Else
            ' This only works after MontaSet or MontaSetAux has opened mvarDset. Without that,
            ' Retorno is 1.
            mvarDset.MoveNext()
            If mvarDset.EOF Then
                mvarRetorno = 1
            Else
                Call sMoveDados()
            End If
        End If

    End Sub

    Private Sub Class_Initialize_VB6()

    End Sub

    ' Limpe variáveis em nível de classe
    Private Sub Class_Terminate_VB6()

        On Error Resume Next
        ' Close is tried even when the recordset is already closed, and On Error Resume Next
        ' absorbs the resulting error.
        If Not mvarDset Is Nothing Then
            mvarDset.Close()
        End If
        mvarDset = Nothing

    End Sub
    Public Sub New()
        MyBase.New
        Class_Initialize_VB6
    End Sub
    ''' <summary>
    ''' Only the recordset is released here. The connection in BD is not closed, so its owner must
    ''' close it.
    ''' </summary>
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(true)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' The disposing flag is not checked, so the same cleanup runs on every call.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6
    End Sub
End Class
