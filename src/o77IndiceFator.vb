' Maintains rows of INDICE_FATOR, each identified by an indicator code and the date its validity
' starts, and holds one row's values in fields exposed as properties. MontaSet opens a recordset
' for the code, filtered either by one exact date or by a date range, and sMoveDados copies the
' current row into the fields. LeProximo advances through the same recordset, while Salva and
' Exclui act on the row given by CodIndicEconomico and DtInicVigencia. Every date passes through
' oLib formatting with TipoBanco, so TipoBanco should be set before any call that touches a date.
' Outcomes are reported through Retorno.
Option Strict Off
Option Explicit On
Imports VBLibrary.VB6Methods
Friend Class o77IndiceFator
    Implements IDisposable

    Private mvarCn As ADODB.Connection
    ''' <summary>
    ''' Kept open after MontaSet so LeProximo can move through it. It is closed on the next MontaSet
    ''' or on dispose.
    ''' </summary>
    Private mvarDset As ADODB.Recordset
    ''' <summary>
    ''' 0 success, 1 no row or end of set, 2 error; Salva also uses 15 and 45 as in the existence
    ''' check below.
    ''' </summary>
    Private mvarRetorno As Short
    Private mvarTipoBanco As Short
    ''' <summary>
    ''' False makes MontaSet match one exact date; True makes it match a range.
    ''' </summary>
    Private mvarTotalSet As Boolean


    Private mifaCodIndicEconomico As String
    ''' <summary>
    ''' Declared as Object while its property is String. It holds the value read from
    ''' ifaDtInicVigencia, or "" when that column is NULL.
    ''' </summary>
    Private mifaDtInicVigencia As Object
    Private mifaValorIndice As Double
    Private mifaFatorMultiplicacao As Double
    Private mifaFatorDivisao As Double
    Private mifaReserva As String
    ''' <summary>
    ''' dtInicio and DtFInal are used only as MontaSet filters and are separate from DtInicVigencia,
    ''' which Salva and Exclui use as part of the key.
    ''' </summary>
    Private mifaDtInicio As String
    Private mifaDtFinal As String

    Public Property CodIndicEconomico() As String
        Get
            CodIndicEconomico = mifaCodIndicEconomico
        End Get
        Set(ByVal Value As String)
            mifaCodIndicEconomico = Value
        End Set
    End Property

    Public WriteOnly Property dtInicio() As String
        Set(ByVal Value As String)
            mifaDtInicio = Value
        End Set
    End Property

    Public WriteOnly Property DtFInal() As String
        Set(ByVal Value As String)
            mifaDtFinal = Value
        End Set
    End Property

    Public Property DtInicVigencia() As String
        Get
            DtInicVigencia = mifaDtInicVigencia
        End Get
        Set(ByVal Value As String)
            mifaDtInicVigencia = Value
        End Set
    End Property

    Public Property ValorIndice() As Double
        Get
            ValorIndice = mifaValorIndice
        End Get
        Set(ByVal Value As Double)
            mifaValorIndice = Value
        End Set
    End Property

    Public Property FatorMultiplicacao() As Double
        Get
            FatorMultiplicacao = mifaFatorMultiplicacao
        End Get
        Set(ByVal Value As Double)
            mifaFatorMultiplicacao = Value
        End Set
    End Property

    Public Property FatorDivisao() As Double
        Get
            FatorDivisao = mifaFatorDivisao
        End Get
        Set(ByVal Value As Double)
            mifaFatorDivisao = Value
        End Set
    End Property

    Public Property Reserva() As String
        Get
            Reserva = mifaReserva
        End Get
        Set(ByVal Value As String)
            mifaReserva = Value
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

    Public WriteOnly Property TipoBanco() As Short
        Set(ByVal Value As Short)
            mvarTipoBanco = Value
        End Set
    End Property

    Public WriteOnly Property TotalSet() As Boolean
        Set(ByVal Value As Boolean)
            mvarTotalSet = Value
        End Set
    End Property


    ''' <summary>
    ''' The indicator code is always part of the filter, so CodIndicEconomico must be set before
    ''' calling.
    ''' </summary>
    Public Sub MontaSet()

        On Error GoTo TrataErro

        Dim wSQLCmd As String = ""

        If mvarCn Is Nothing Then
            ' Without a connection a message box is shown and Retorno becomes 2 before any query
            ' runs.
            MsgBox6("oIndicFator:Banco de Dados não informado!", 16, "Método: MontaSet")
            mvarRetorno = 2
            Exit Sub
        End If

        If Not mvarDset Is Nothing Then
            mvarDset.Close()
            mvarDset = Nothing
        End If

        wSQLCmd = "SELECT * FROM INDICE_FATOR "
        wSQLCmd = wSQLCmd & " WHERE ifaCodIndicEconomico = '" & Replace(mifaCodIndicEconomico, "'", "''") & "'"

        ' With False the match is ifaDtInicVigencia equal to dtInicio. With True it is BETWEEN
        ' dtInicio and DtFInal, inclusive at both ends.
        If mvarTotalSet = False Then
            wSQLCmd = wSQLCmd & " AND  ifaDtInicVigencia=" & oLib.CR_FormatData(mifaDtInicio, mvarTipoBanco)
        Else
            wSQLCmd = wSQLCmd & " AND  ifaDtInicVigencia BETWEEN " & oLib.CR_FormatData(mifaDtInicio, mvarTipoBanco)
            wSQLCmd = wSQLCmd & " AND " & oLib.CR_FormatData(mifaDtFinal, mvarTipoBanco)
            ' Newest first, so the row loaded straight away is the latest start date in the range.
            wSQLCmd = wSQLCmd & " ORDER BY ifaDtInicVigencia DESC"
        End If

        mvarDset = mvarCn.Execute(wSQLCmd, , 0)

        ' On an empty result the fields keep their previous values; only Retorno 1 signals the
        ' miss.
        If mvarDset.EOF Then
            mvarRetorno = 1
        Else
            Call sMoveDados()
        End If

        Exit Sub

TrataErro:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
        mvarRetorno = 2
        Exit Sub
        Resume

    End Sub

    ''' <summary>
    ''' pModo 1 inserts and any other value updates, after a lookup on code and exact start date. An
    ''' insert that finds the row gives 15, and an update that finds none gives 45.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short)

        Dim wSQLCmd As String = ""
        Dim wInclusao As Short
        Dim wDset As ADODB.Recordset

        On Error GoTo TrataErro

        wSQLCmd = "SELECT * FROM INDICE_FATOR"
        wSQLCmd = wSQLCmd & " WHERE "
        wSQLCmd = wSQLCmd & " ifaCodIndicEconomico ='" & Replace(mifaCodIndicEconomico, "'", "''") & "'"
        ' The lookup formats the date with CR_FormatData, while the insert below uses
        ' CR_FormatDataEdit.
        wSQLCmd = wSQLCmd & " AND ifaDtInicVigencia = " & oLib.CR_FormatData(mifaDtInicVigencia, mvarTipoBanco)

        wDset = mvarCn.Execute(wSQLCmd, , 0)

        If wDset.EOF Then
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

        If wInclusao = 1 Then
            wSQLCmd = "INSERT INTO INDICE_FATOR("
            wSQLCmd = wSQLCmd & " ifaCodIndicEconomico,"
            wSQLCmd = wSQLCmd & " ifaDtInicVigencia,"
            wSQLCmd = wSQLCmd & " ifaValorIndice,"
            wSQLCmd = wSQLCmd & " ifaFatorMultiplicacao,"
            wSQLCmd = wSQLCmd & " ifaFatorDivisao,"
            wSQLCmd = wSQLCmd & "ifaReserva)"
            wSQLCmd = wSQLCmd & " VALUES ("
            wSQLCmd = wSQLCmd & "'" & Replace(mifaCodIndicEconomico, "'", "''") & "',"
            ' A blank start date is inserted as NULL rather than passed to the date formatter.
            If Trim(mifaDtInicVigencia) = "" Then
                wSQLCmd = wSQLCmd & "NULL,"
            Else
                wSQLCmd = wSQLCmd & oLib.CR_FormatDataEdit(mifaDtInicVigencia, mvarTipoBanco, "") & ","
            End If
            ' Numeric values pass through CR_DesformatVlr and are appended unquoted.
            wSQLCmd = wSQLCmd & oLib.CR_DesformatVlr(mifaValorIndice) & ","
            wSQLCmd = wSQLCmd & oLib.CR_DesformatVlr(mifaFatorMultiplicacao) & ","
            wSQLCmd = wSQLCmd & oLib.CR_DesformatVlr(mifaFatorDivisao) & ","
            wSQLCmd = wSQLCmd & "'" & oLib.CR_fCheckTexto(mifaReserva) & "')"
        Else
            ' The update changes only the value, the factors and ifaReserva; the code and start
            ' date stay as the row's key.
            wSQLCmd = "UPDATE INDICE_FATOR SET "
            wSQLCmd = wSQLCmd & "ifaValorIndice = " & oLib.CR_DesformatVlr(mifaValorIndice) & ","
            wSQLCmd = wSQLCmd & "ifaFatorMultiplicacao = " & oLib.CR_DesformatVlr(mifaFatorMultiplicacao) & ","
            wSQLCmd = wSQLCmd & "ifaFatorDivisao = " & oLib.CR_DesformatVlr(mifaFatorDivisao) & ","
            wSQLCmd = wSQLCmd & "ifaReserva ='" & oLib.CR_fCheckTexto(mifaReserva) & "'"
            wSQLCmd = wSQLCmd & " WHERE "
            wSQLCmd = wSQLCmd & " ifaCodIndicEconomico ='" & Replace(mifaCodIndicEconomico, "'", "''") & "'"
            wSQLCmd = wSQLCmd & " AND ifaDtInicVigencia = " & oLib.CR_FormatData(mifaDtInicVigencia, mvarTipoBanco)
        End If

        mvarCn.Execute(wSQLCmd)
        mvarRetorno = 0

        GoTo Alerta

TrataErro:
        ' The error is reported, Retorno becomes 2, and control resumes at Alerta so the lookup
        ' recordset is released.
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        Resume Alerta

Alerta:

        ' wDset is Nothing if the failure came before the lookup returned, so the close is
        ' guarded.
        If Not wDset Is Nothing Then
            wDset.Close()
        End If
        wDset = Nothing
        Exit Sub


    End Sub

    ''' <summary>
    ''' Copies the current row into the fields: NULL text becomes "" and NULL numbers become 0.
    ''' Numbers are read through CR_fFormataValor.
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

        If IsDBNull(mvarDset.Fields("ifaCodIndicEconomico").Value) Then
            mifaCodIndicEconomico = ""
        Else
            mifaCodIndicEconomico = (mvarDset.Fields("ifaCodIndicEconomico").Value)
        End If

        If IsDBNull(mvarDset.Fields("ifaDtInicVigencia").Value) Then
            mifaDtInicVigencia = ""
        Else
            ' Stores the database value itself in the Object field. It becomes a String only when
            ' read through DtInicVigencia.
            mifaDtInicVigencia = (mvarDset.Fields("ifaDtInicVigencia").Value)
        End If

        If IsDBNull(mvarDset.Fields("ifaValorIndice").Value) Then
            mifaValorIndice = 0
        Else
            mifaValorIndice = oLib.CR_fFormataValor(mvarDset.Fields("ifaValorIndice").Value)
        End If

        If IsDBNull(mvarDset.Fields("ifaFatorMultiplicacao").Value) Then
            mifaFatorMultiplicacao = 0
        Else
            mifaFatorMultiplicacao = oLib.CR_fFormataValor(mvarDset.Fields("ifaFatorMultiplicacao").Value)
        End If

        If IsDBNull(mvarDset.Fields("ifaFatorDivisao").Value) Then
            mifaFatorDivisao = 0
        Else
            mifaFatorDivisao = oLib.CR_fFormataValor(mvarDset.Fields("ifaFatorDivisao").Value)
        End If

        If IsDBNull(mvarDset.Fields("ifaReserva").Value) Then
            mifaReserva = ""
        Else
            mifaReserva = (mvarDset.Fields("ifaReserva").Value)
        End If

        mvarRetorno = 0

        Exit Sub

TrataErro:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados")
        mvarRetorno = 2

    End Sub

    ''' <summary>
    ''' Deletes the row for this code and exact start date with no prior lookup, so a missing row
    ''' still leaves Retorno at 0.
    ''' </summary>
    Public Sub Exclui()

        Dim wSQLCmd As String

        On Error GoTo TrataErro

        wSQLCmd = "DELETE FROM INDICE_FATOR "
        wSQLCmd = wSQLCmd & " WHERE ifaCodIndicEconomico = '" & Replace(mifaCodIndicEconomico, "'", "''") & "'"
        wSQLCmd = wSQLCmd & " AND ifaDtInicVigencia = " & oLib.CR_FormatData(mifaDtInicVigencia, mvarTipoBanco)

        mvarCn.Execute(wSQLCmd)
        mvarRetorno = 0

        Exit Sub

TrataErro:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2

    End Sub

    Public Sub LeProximo()

        ' Errors from MoveNext or sMoveDados do not raise; execution continues.
        On Error Resume Next

        If mvarDset Is Nothing Then
            mvarRetorno = 1
            Exit Sub
        End If

        mvarDset.MoveNext()

        ' Past the last row, Retorno is 1 and the fields keep the last row read.
        If mvarDset.EOF Then
            mvarRetorno = 1
            Exit Sub
        End If

        Call sMoveDados()

    End Sub

    Private Sub Class_Initialize_VB6()
    End Sub
    ''' <summary>
    ''' Only the code and ifaReserva start as "". The date fields start as Nothing and the numbers
    ''' as 0.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCn = Nothing
        mvarDset = Nothing
        mifaCodIndicEconomico = ""
        mifaReserva = ""
        Class_Initialize_VB6()
    End Sub

    ''' <summary>
    ''' Closes the recordset left by MontaSet, ignoring any error on close.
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
        ' The disposing flag is ignored; the same cleanup runs either way.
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
