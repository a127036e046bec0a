' Reads the CARACTERISTICA_HEADER table through an ADODB connection and exposes the current row as
' properties. The caller assigns BD, optionally sets OrdemSet, and then calls MontaSet, which
' opens the recordset and loads its first row. LeProximo advances the recordset, and sMoveDados
' copies each row into the backing fields. After every call, Retorno reports the outcome. Dispose
' closes the open recordset.
Option Strict Off
Option Explicit On
Imports ADODB

Friend Class oCaracHeader
	Implements IDisposable

	Private mvarCn As ADODB.Connection 'local copy
	Private mvarDset As ADODB.Recordset 'local copy
	''' <summary>
	''' Outcome of the last call: 0 means a row was loaded, 1 means no row or end of data, and 2
	''' means an error.
	''' </summary>
	Private mvarRetorno As Short
	Private mvarTipoBanco As Short
	''' <summary>
	''' A value of 0 sorts by cahCodAssunto, and any other value sorts by cahDenominacao.
	''' </summary>
	Private mvarOrdemSet As Short
	
	Private mcahCodAssunto As String
	Private mcahDenominacao As String
	Private mcahIdManutencao As Short
	Private mcahReserva As String
	
	Public Property CodAssunto() As String
		Get
			CodAssunto = mcahCodAssunto
		End Get
		Set(ByVal Value As String)
			mcahCodAssunto = Value
		End Set
	End Property
	
	Public Property Denominacao() As String
		Get
			Denominacao = mcahDenominacao
		End Get
		Set(ByVal Value As String)
			mcahDenominacao = Value
		End Set
	End Property
	
	Public Property IdManutencao() As Short
		Get
			IdManutencao = mcahIdManutencao
		End Get
		Set(ByVal Value As Short)
			mcahIdManutencao = Value
		End Set
	End Property
	
	Public Property Reserva() As String
		Get
			Reserva = mcahReserva
		End Get
		Set(ByVal Value As String)
			mcahReserva = Value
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
	
	''' <summary>
	''' Rebuilds the recordset from scratch on every call, so calling it again restarts reading at
	''' the first row.
	''' </summary>
	Public Sub MontaSet()
		Dim SQL As String

		SQL = ""
		
		' This check runs before the error handler is armed, so a missing connection shows a
		' message box instead of going through CR_TrataErros.
		If mvarCn Is Nothing Then
			VBLibrary.VB6Methods.MsgBox6("oCaracHeader:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
			mvarRetorno = 2
			Exit Sub
		End If
		
		On Error GoTo ERRO_SET
		
		' A previous recordset is closed first so that repeated calls do not leave an earlier
		' cursor open.
		If Not (mvarDset Is Nothing) Then
			mvarDset.Close()
			mvarDset = Nothing
		End If
		
		SQL = "SELECT * FROM CARACTERISTICA_HEADER"
		
		' For example, OrdemSet = 0 gives "... ORDER BY cahCodAssunto ASC", while OrdemSet = 3
		' gives "... ORDER BY cahDenominacao ASC".
		If mvarOrdemSet = 0 Then
			SQL = SQL & " ORDER BY cahCodAssunto ASC"
		Else
			SQL = SQL & " ORDER BY cahDenominacao ASC"
		End If
		
		mvarDset = mvarCn.Execute(SQL, , 0)
		
		' EOF straight after opening means the table is empty, and the properties keep whatever
		' values they held before.
		If mvarDset.EOF Then
			mvarRetorno = 1
			Exit Sub
		End If
		sMoveDados()
		
		Exit Sub
ERRO_SET: 
		
		' When this path is taken, the properties still hold the previous row's values, and only
		' Retorno signals the failure.
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
		mvarRetorno = 2
		
	End Sub
	
	Public WriteOnly Property OrdemSet() As Short
		Set(ByVal Value As Short)
			mvarOrdemSet = Value
		End Set
	End Property
	
	''' <summary>
	''' Copies the current row into the backing fields. NULL columns become "" or 0, and Denominacao
	''' is trimmed. An identifier outside the Short range makes CShort fail, which lands in the
	''' handler with Retorno = 2.
	''' </summary>
	Private Sub sMoveDados()
		On Error GoTo L_Erro
		
		If (mvarDset Is Nothing) Then
			mvarRetorno = 1
			Exit Sub
		End If
		If mvarDset.EOF Then
			mvarRetorno = 1
			Exit Sub
		End If
		
		If IsDbNull(mvarDset.Fields("cahCodAssunto").Value) Then
			mcahCodAssunto = ""
		Else
			mcahCodAssunto = CStr(mvarDset.Fields("cahCodAssunto").value)
		End If
		
		If IsDbNull(mvarDset.Fields("cahDenominacao").Value) Then
			mcahDenominacao = ""
		Else
			mcahDenominacao = Trim(CStr(mvarDset.Fields("cahDenominacao").value))
		End If
		
		If IsDbNull(mvarDset.Fields("cahIdManutencao").Value) Then
			mcahIdManutencao = 0
		Else
			mcahIdManutencao = CShort(mvarDset.Fields("cahIdManutencao").value)
		End If
		
		If IsDbNull(mvarDset.Fields("cahReserva").Value) Then
			mcahReserva = ""
		Else
			mcahReserva = CStr(mvarDset.Fields("cahReserva").value)
		End If
		
		mvarRetorno = 0
		Exit Sub
		
L_Erro: 
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados")
		mvarRetorno = 2
	End Sub
	
	Public Sub LeProximo()
		' Errors here are suppressed rather than reported, so Retorno is set only by the checks
		' below or by sMoveDados.
		On Error Resume Next
		
		If (mvarDset Is Nothing) Then
			mvarRetorno = 1
			Exit Sub
		End If
		mvarDset.MoveNext()
		If mvarDset.EOF Then
			mvarRetorno = 1
			Exit Sub
		End If
		sMoveDados()

	End Sub
	
	Private Sub Class_Initialize_VB6()
	End Sub
	
	''' <summary>
	''' Only the recordset is closed. The connection assigned through BD is left open.
	''' </summary>
	Private Sub Class_Terminate_VB6()
		On Error Resume Next

		If Not (mvarDset Is Nothing) Then
			mvarDset.Close()
		End If
		mvarDset = Nothing

	End Sub

    Public Sub New()
        MyBase.New()
        mvarCn = Nothing
        mvarDset = Nothing
        mcahCodAssunto = ""
        mcahDenominacao = ""
        mcahReserva = ""

        Class_Initialize_VB6()
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Cleanup runs whatever the value of disposing is.
    ''' </summary>
    Protected Overloads Overridable Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6()
    End Sub
End Class
