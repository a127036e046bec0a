' Reads and maintains COMPL_HISTORICO rows for one company code through an ADODB connection.
' MontaSet lists the rows for CodEmpresa ordered by cplCodComplHistorico and loads the first one,
' and LeProximo walks the rest. Salva inserts or updates the row keyed by CodEmpresa plus
' CodComplHistorico after checking whether it exists. Exclui deletes that key. Every operation
' reports its outcome through Retorno.
Option Strict Off
Option Explicit On
Imports ADODB

Friend Class oComplHistCtbl
	Implements IDisposable
	
	Private mvarCn As ADODB.Connection 'local copy
	Private mvarDset As ADODB.Recordset 'local copy
	''' <summary>
	''' Values used: 0 means success, 1 means no row or end of data, 2 means an error, 15 means an
	''' insert on a key that already exists, and 45 means an update on a missing key.
	''' </summary>
	Private mvarRetorno As Short
	Private mvarTotalSet As Boolean
	Private mvarTipoBanco As Short
	
	Private mcplCodEmpresa As String
	Private mcplCodComplHistorico As Short
	Private mcplComplemento As String
	Private mcplReserva As String
	
	Public Property CodEmpresa() As String
		Get
			CodEmpresa = mcplCodEmpresa
		End Get
		Set(ByVal Value As String)
			mcplCodEmpresa = Value
		End Set
	End Property
	
	Public Property CodComplHistorico() As Short
		Get
			CodComplHistorico = mcplCodComplHistorico
		End Get
		Set(ByVal Value As Short)
			mcplCodComplHistorico = Value
		End Set
	End Property
	
	Public Property Complemento() As String
		Get
			Complemento = mcplComplemento
		End Get
		Set(ByVal Value As String)
			mcplComplemento = Value
		End Set
	End Property
	
	Public Property Reserva() As String
		Get
			Reserva = mcplReserva
		End Get
		Set(ByVal Value As String)
			mcplReserva = Value
		End Set
	End Property
	
	Public Property BD() As ADODB.Connection
		
		Get
			BD = mvarCn
		End Get
		Set(ByVal Value As ADODB.Connection)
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
	''' Returns only the rows of the company currently held in CodEmpresa, so that property must be
	''' set before calling.
	''' </summary>
	Public Sub MontaSet()
		Dim SQL As String
		
		SQL = ""
		
		If mvarCn Is Nothing Then
			VBLibrary.VB6Methods.MsgBox6("oComplHistCtbl:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
			mvarRetorno = 2
			Exit Sub
		End If
		
		On Error GoTo ERRO_SET
		
		If Not (mvarDset Is Nothing) Then
			mvarDset.Close()
			mvarDset = Nothing
		End If
		
		' Single quotes are doubled so that they stay inside the literal. For example, A'B becomes
		' 'A''B'.
		SQL = "SELECT * FROM COMPL_HISTORICO WHERE cplCodEmpresa = '" & Replace(mcplCodEmpresa, "'", "''") & "'"
		SQL = SQL & " Order by cplCodComplHistorico"
		mvarDset = mvarCn.Execute(SQL, , 0)
		
		If mvarDset.EOF Then
			mvarRetorno = 1
			Exit Sub
		End If
		sMoveDados()
		
		Exit Sub
ERRO_SET: 
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
		mvarRetorno = 2
	End Sub
	
	''' <summary>
	''' Works on the key currently held in CodEmpresa and CodComplHistorico, writing Complemento.
	''' There is no check for a missing connection, so that case falls into the error handler with
	''' Retorno = 2.
	''' </summary>
	Public Sub Salva(ByVal pModo As Short)
		' pModo = 1 - Inclusão / pModo = 2 - Alteração
		
		Dim SQL As String
		Dim Inclui As Short
		Dim rsChave As ADODB.Recordset
		Dim SemChave As Boolean
		
		On Error GoTo ERRO_Salvar
		
		SQL = "SELECT * FROM COMPL_HISTORICO "
		SQL = SQL & " WHERE cplCodEmpresa = '" & Replace(mcplCodEmpresa, "'", "''") & "'"
		SQL = SQL & " AND cplCodComplHistorico = " & CStr(mcplCodComplHistorico)
		
		' The existence probe is closed before the write, so only the INSERT or UPDATE runs
		' against the table afterwards.
		rsChave = mvarCn.Execute(SQL, , 0)
		SemChave = rsChave.EOF
		rsChave.Close()
		rsChave = Nothing
		' Decision table: a missing key with mode 1 inserts, a missing key with mode 2 returns 45,
		' an existing key with mode 1 returns 15, and an existing key with mode 2 updates. Any
		' other mode behaves like 2.
		If SemChave Then
			If pModo = 1 Then
				Inclui = 1
			Else
				mvarRetorno = 45 '/* Erro no Banco de Dados. */
				Exit Sub
			End If
		Else
			If pModo = 1 Then
				mvarRetorno = 15 '/* Registro Já Existente;             */
				Exit Sub
			Else
				Inclui = 0
			End If
		End If
		
		If Inclui = 1 Then
			' The VALUES list has no column names, so it depends on the table's column order being
			' company, code, complement, reserve.
			SQL = "INSERT INTO COMPL_HISTORICO VALUES("
			SQL = SQL & "'" & Replace(mcplCodEmpresa, "'", "''")
			SQL = SQL & "'," & CStr(mcplCodComplHistorico)
			' The complement goes through CR_fCheckTexto instead of Replace, and the reserve
			' column is always written as NULL.
			SQL = SQL & ",'" & CR77Lib.oLib.CR_fCheckTexto(mcplComplemento) & "',NULL)"
			
		Else
			SQL = "UPDATE COMPL_HISTORICO"
			SQL = SQL & " SET cplComplemento='" & CR77Lib.oLib.CR_fCheckTexto(mcplComplemento)
			' Updates overwrite cplReserva with NULL, so a Reserva value loaded by sMoveDados is
			' not kept.
			SQL = SQL & "',cplReserva=NULL"
			
			SQL = SQL & " WHERE cplCodEmpresa = '" & Replace(mcplCodEmpresa, "'", "''") & "'"
			SQL = SQL & " AND cplCodComplHistorico = " & CStr(mcplCodComplHistorico)
			
		End If
		
		mvarCn.Execute(SQL, , -1)
		mvarRetorno = 0
Salva_Fim: 
		Exit Sub
ERRO_Salvar: 
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
		mvarRetorno = 2
		' Resuming at Salva_Fim clears the error state before the method exits.
		Resume Salva_Fim
	End Sub
	
	''' <summary>
	''' Copies the current row into the backing fields, with NULL columns becoming "" or 0. A code
	''' outside the Short range makes CShort fail, which gives Retorno = 2.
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
		
		If IsDbNull(mvarDset.Fields("cplCodEmpresa").Value) Then
			mcplCodEmpresa = ""
		Else
			mcplCodEmpresa = CStr(mvarDset.Fields("cplCodEmpresa").value)
		End If
		
		If IsDbNull(mvarDset.Fields("cplCodComplHistorico").Value) Then
			mcplCodComplHistorico = 0
		Else
			mcplCodComplHistorico = CShort(mvarDset.Fields("cplCodComplHistorico").value)
		End If
		
		If IsDbNull(mvarDset.Fields("cplComplemento").Value) Then
			mcplComplemento = ""
		Else
			mcplComplemento = CStr(mvarDset.Fields("cplComplemento").value)
		End If
		
		If IsDbNull(mvarDset.Fields("cplReserva").Value) Then
			mcplReserva = ""
		Else
			mcplReserva = CStr(mvarDset.Fields("cplReserva").value)
		End If
		
		mvarRetorno = 0
		Exit Sub
L_Erro: 
		
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados")
		mvarRetorno = 2
		
	End Sub
	
	''' <summary>
	''' Deletes by the current key without checking that the key exists, so deleting an absent key
	''' still yields Retorno = 0.
	''' </summary>
	Public Sub Exclui()
		Dim SQL As String
		
		SQL = ""
		On Error GoTo L_Erro
		
		SQL = "DELETE FROM COMPL_HISTORICO WHERE cplCodEmpresa = '" & Replace(mcplCodEmpresa, "'", "''") & "'"
		SQL = SQL & " AND cplCodComplHistorico = " & CStr(mcplCodComplHistorico)
		
		mvarCn.Execute(SQL, , -1)
		mvarRetorno = 0
		Exit Sub
L_Erro: 
		
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
		mvarRetorno = 2
		
	End Sub
	
	Public Sub LeProximo()
		' Errors are suppressed, so a failure inside MoveNext is not reported through
		' CR_TrataErros.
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
	''' Only the recordset is released. The caller's connection stays open.
	''' </summary>
	Private Sub Class_Terminate_VB6()
		On Error Resume Next
		If Not (mvarDset Is Nothing) Then
			mvarDset.Close()
		End If
		mvarDset = Nothing
	End Sub

    ''' <summary>
    ''' mcplCodComplHistorico keeps its default of 0, so Salva or Exclui without setting it targets
    ''' code 0.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCn = Nothing
        mvarDset = Nothing
        mcplCodEmpresa = ""
        mcplComplemento = ""
        mcplReserva = ""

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
