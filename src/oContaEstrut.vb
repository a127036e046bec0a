' Maps rows of the CONTA_ESTRUTURA table to an object whose properties mirror its columns. It
' reads, inserts, updates and deletes those rows through an ADODB connection the caller supplies
' in BD. Each statement builds its WHERE clause from company, chart of accounts and, except in
' full listings, master structure account. Reading runs MontaSet, which opens a recordset and
' loads the first row into the fields, then LeProximo repeatedly to load later rows until Retorno
' becomes 1. The data methods report their outcome in Retorno instead of raising errors, so
' callers check it after every call.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB

Friend Class oContaEstrut
	Implements System.IDisposable
	'local variable(s) para armazenar o valor de propriedades
	'local variable(s) para armazenar os valores de retorno das propriedades de somente leitura
	Private mvarCn As ADODB.Connection
	''' <summary>
	''' Recordset opened by MontaSet and walked by LeProximo; it is closed before each new query and
	''' on disposal.
	''' </summary>
	Private mvarDset As ADODB.Recordset
	''' <summary>
	''' Outcome code of the last data call: 0 success, 1 no row or end of rows, 2 error, and from
	''' Salva 15 when inserting an existing key or 45 when updating a missing one.
	''' </summary>
	Private mvarRetorno As Short
	'local variable(s) para armazenamento de colunas e parametros do objeto
	Dim mvarTotalSet As Boolean
	Dim mvarTipoBanco As Short
	Private mcstCodEmpresa As String
	Private mcstCodPlanoContas As String
	Private mcstCodContaEstrutMestra As String
	Private mcstDenominacao As String
	Private mcstNatureza As String
	Private mcstCaractOrganiz As Short
	Private mcstIdCaracFuncTipoSalar As Short
	Private mcstIdCaracFuncCodReceb As Short
	Private mcstIdCaracFuncTipoPessoa As Short
	Private mcstIdCaracFuncCodMaoObra As Short
	Private mcstReserva As String
	Private mcstCodContabilManad As String


	Public Property CodEmpresa() As String
		Get
			CodEmpresa = mcstCodEmpresa
		End Get
		Set(ByVal Value As String)
			mcstCodEmpresa = Value
		End Set
	End Property


	Public Property CodPlanoContas() As String
		Get
			CodPlanoContas = mcstCodPlanoContas
		End Get
		Set(ByVal Value As String)
			mcstCodPlanoContas = Value
		End Set
	End Property


	Public Property CodContaEstrutMestra() As String
		Get
			CodContaEstrutMestra = mcstCodContaEstrutMestra
		End Get
		Set(ByVal Value As String)
			mcstCodContaEstrutMestra = Value
		End Set
	End Property


	Public Property Denominacao() As String
		Get
			Denominacao = mcstDenominacao
		End Get
		Set(ByVal Value As String)
			mcstDenominacao = Value
		End Set
	End Property


	Public Property Natureza() As String
		Get
			Natureza = mcstNatureza
		End Get
		Set(ByVal Value As String)
			mcstNatureza = Value
		End Set
	End Property


	Public Property CaractOrganiz() As Short
		Get
			CaractOrganiz = mcstCaractOrganiz
		End Get
		Set(ByVal Value As Short)
			mcstCaractOrganiz = Value
		End Set
	End Property


	Public Property IdCaracFuncTipoSalar() As Short
		Get
			IdCaracFuncTipoSalar = mcstIdCaracFuncTipoSalar
		End Get
		Set(ByVal Value As Short)
			mcstIdCaracFuncTipoSalar = Value
		End Set
	End Property


	Public Property IdCaracFuncCodReceb() As Short
		Get
			IdCaracFuncCodReceb = mcstIdCaracFuncCodReceb
		End Get
		Set(ByVal Value As Short)
			mcstIdCaracFuncCodReceb = Value
		End Set
	End Property


	Public Property IdCaracFuncTipoPessoa() As Short
		Get
			IdCaracFuncTipoPessoa = mcstIdCaracFuncTipoPessoa
		End Get
		Set(ByVal Value As Short)
			mcstIdCaracFuncTipoPessoa = Value
		End Set
	End Property


	Public Property IdCaracFuncCodMaoObra() As Short
		Get
			IdCaracFuncCodMaoObra = mcstIdCaracFuncCodMaoObra
		End Get
		Set(ByVal Value As Short)
			mcstIdCaracFuncCodMaoObra = Value
		End Set
	End Property


	Public Property Reserva() As String
		Get
			Reserva = mcstReserva
		End Get
		Set(ByVal Value As String)
			mcstReserva = Value
		End Set
	End Property


	Public Property CodContabilManad() As String
		Get
			CodContabilManad = mcstCodContabilManad
		End Get
		Set(ByVal Value As String)
			mcstCodContabilManad = Value
		End Set
	End Property
	'-------------------------------------------------------------------------
	'configura BD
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

	Private Function fSqlTexto(ByVal pValor As String) As String
		' Doubles each single quote so the value fits inside a quoted SQL literal, e.g. a'b
		' becomes a''b.
		fSqlTexto = Replace(pValor, "'", "''")
	End Function

	Public Sub MontaSet()
		Dim vstSQL As String
		'declaração da variável de SQL
		vstSQL = ""
		' Without a connection the method shows a message box and stops with Retorno 2, leaving
		' any open recordset untouched.
		If mvarCn Is Nothing Then
			VBLibrary.VB6Methods.MsgBox6("oContaEstrut:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
			mvarRetorno = 2
			Exit Sub
		End If
		On Error GoTo Trata_Erro
		' Closing the earlier recordset first makes a repeated MontaSet restart the listing from
		' the new criteria instead of continuing the old one.
		If Not mvarDset Is Nothing Then
			mvarDset.Close()
			mvarDset = Nothing
		End If
		vstSQL = "SELECT * FROM CONTA_ESTRUTURA" & " WHERE cstCodEmpresa = '" & fSqlTexto(mcstCodEmpresa) & "'"
		vstSQL = vstSQL & " AND cstCodPlanoContas = '" & fSqlTexto(mcstCodPlanoContas) & "'"
		If Not mvarTotalSet Then
			vstSQL = vstSQL & " AND cstCodContaEstrutMestra = '" & fSqlTexto(mcstCodContaEstrutMestra) & "'"
		End If
		vstSQL = vstSQL & " ORDER BY cstCodContaEstrutMestra"
		' The result is kept in mvarDset so LeProximo can continue from the same cursor.
		mvarDset = mvarCn.Execute(vstSQL, , 0)
		' An empty result leaves the properties holding their previous values and sets Retorno 1.
		If mvarDset.EOF Then
			mvarRetorno = 1
			Exit Sub
		End If
		' Loads the first row into the properties; sMoveDados sets Retorno 0 on success.
		sMoveDados()
		Exit Sub

' Errors from the query or the load go to the shared error handler and are reported as Retorno 2.
Trata_Erro: 
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
		mvarRetorno = 2
	End Sub

	''' <summary>
	''' pModo 1 means insert and any other value means update; the existence check runs first so
	''' each mode only acts on its own case.
	''' </summary>
	Public Sub Salva(ByVal pModo As Short)
		Dim vstSQL As String
		Dim vIncluir As Short
		Dim vRs As ADODB.Recordset
		vstSQL = ""
		
		On Error GoTo Trata_Erro
		
		vstSQL = "SELECT * FROM CONTA_ESTRUTURA"
		vstSQL = vstSQL & " WHERE "
		vstSQL = vstSQL & " cstCodEmpresa ='" & fSqlTexto(mcstCodEmpresa) & "'"
		vstSQL = vstSQL & " AND cstCodPlanoContas ='" & fSqlTexto(mcstCodPlanoContas) & "'"
		vstSQL = vstSQL & " AND cstCodContaEstrutMestra ='" & fSqlTexto(mcstCodContaEstrutMestra) & "'"
		
		vRs = mvarCn.Execute(vstSQL, , 0)
		
		' Decision table: no row and pModo 1 inserts; no row otherwise returns 45; row found and
		' pModo 1 returns 15; row found otherwise updates. E.g. saving a new account with pModo 2
		' writes nothing and gives 45.
		If vRs.EOF Then
			If pModo = 1 Then
				vIncluir = 1
			Else
				mvarRetorno = 45
				GoTo Sai_Salva
			End If
		Else
			If pModo = 1 Then
				mvarRetorno = 15
				GoTo Sai_Salva
			Else
				vIncluir = 0
			End If
		End If
		
		If vIncluir = 1 Then
			vstSQL = "INSERT INTO CONTA_ESTRUTURA("
			vstSQL = vstSQL & " cstCodEmpresa,"
			vstSQL = vstSQL & " cstCodPlanoContas,"
			vstSQL = vstSQL & " cstCodContaEstrutMestra,"
			vstSQL = vstSQL & " cstDenominacao,"
			vstSQL = vstSQL & " cstNatureza,"
			vstSQL = vstSQL & " cstCaractOrganiz,"
			vstSQL = vstSQL & " cstIdCaracFuncTipoSalar,"
			vstSQL = vstSQL & " cstIdCaracFuncCodReceb,"
			vstSQL = vstSQL & " cstIdCaracFuncTipoPessoa,"
			vstSQL = vstSQL & " cstIdCaracFuncCodMaoObra,"
			vstSQL = vstSQL & "cstReserva)"
			vstSQL = vstSQL & " VALUES ("
			vstSQL = vstSQL & "'" & fSqlTexto(mcstCodEmpresa) & "',"
			vstSQL = vstSQL & "'" & fSqlTexto(mcstCodPlanoContas) & "',"
			' Master account, name and reserve pass through CR77Lib's text check, while the other
			' text columns use fSqlTexto.
			vstSQL = vstSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mcstCodContaEstrutMestra) & "',"
			vstSQL = vstSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(mcstDenominacao) & "',"
			vstSQL = vstSQL & "'" & fSqlTexto(mcstNatureza) & "',"
			' Short values are concatenated without quotes, so each becomes a numeric literal such
			' as 3.
			vstSQL = vstSQL & mcstCaractOrganiz & ","
			vstSQL = vstSQL & mcstIdCaracFuncTipoSalar & ","
			vstSQL = vstSQL & mcstIdCaracFuncCodReceb & ","
			vstSQL = vstSQL & mcstIdCaracFuncTipoPessoa & ","
			vstSQL = vstSQL & mcstIdCaracFuncCodMaoObra & ","
			vstSQL = vstSQL & "'" & CR77Lib.oLib.CR_fCheckTexto(VB.Trim(mcstReserva)) & "')"
		Else
			' The key columns appear only in the WHERE clause, so an update never changes a row's
			' key.
			vstSQL = "UPDATE CONTA_ESTRUTURA SET "
			vstSQL = vstSQL & "cstDenominacao ='" & CR77Lib.oLib.CR_fCheckTexto(mcstDenominacao) & "',"
			vstSQL = vstSQL & "cstNatureza ='" & fSqlTexto(mcstNatureza) & "',"
			vstSQL = vstSQL & "cstCaractOrganiz = " & mcstCaractOrganiz & ","
			vstSQL = vstSQL & "cstIdCaracFuncTipoSalar = " & mcstIdCaracFuncTipoSalar & ","
			vstSQL = vstSQL & "cstIdCaracFuncCodReceb = " & mcstIdCaracFuncCodReceb & ","
			vstSQL = vstSQL & "cstIdCaracFuncTipoPessoa = " & mcstIdCaracFuncTipoPessoa & ","
			vstSQL = vstSQL & "cstIdCaracFuncCodMaoObra = " & mcstIdCaracFuncCodMaoObra & ","
			vstSQL = vstSQL & "cstReserva ='" & CR77Lib.oLib.CR_fCheckTexto(VB.Trim(mcstReserva)) & "'"
			vstSQL = vstSQL & " WHERE "
			vstSQL = vstSQL & " cstCodEmpresa ='" & fSqlTexto(mcstCodEmpresa) & "'"
			vstSQL = vstSQL & " AND cstCodPlanoContas ='" & fSqlTexto(mcstCodPlanoContas) & "'"
			vstSQL = vstSQL & " AND cstCodContaEstrutMestra ='" & fSqlTexto(mcstCodContaEstrutMestra) & "'"
		End If
		' Retorno becomes 0 only after the write executes without error.
		mvarCn.Execute(vstSQL)
		mvarRetorno = 0
' Normal exits and the error path, through Resume, both close the existence-check recordset here;
' the Nothing test covers errors raised before it was opened.
Sai_Salva: 
		If Not vRs Is Nothing Then
			vRs.Close()
		End If
		vRs = Nothing
		Exit Sub
Trata_Erro: 
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
		mvarRetorno = 2
		Resume Sai_Salva
	End Sub

	''' <summary>
	''' Copies the current row into the fields, turning nulls into empty strings for text columns
	''' and 0 for numeric ones; values are converted implicitly, and one that fails to convert jumps
	''' to the handler with earlier fields already overwritten and Retorno 2.
	''' </summary>
	Private Sub sMoveDados()
		'move informações do banco de dados para as variáveis
		
		On Error GoTo Trata_Erro
		
		' Both guards give Retorno 1, the same end-of-data code callers of MontaSet and LeProximo
		' already test for.
		If mvarDset Is Nothing Then
			mvarRetorno = 1
			Exit Sub
		End If
		
		If mvarDset.EOF Then
			mvarRetorno = 1
			Exit Sub
		End If
		
		If IsDBNull(mvarDset.Fields("CstCodEmpresa").Value) Then
			mcstCodEmpresa = ""
		Else
			mcstCodEmpresa = mvarDset.Fields("CstCodEmpresa").Value
		End If
		If IsDBNull(mvarDset.Fields("cstCodPlanoContas").Value) Then
			mcstCodPlanoContas = ""
		Else
			mcstCodPlanoContas = mvarDset.Fields("cstCodPlanoContas").Value
		End If
		If IsDBNull(mvarDset.Fields("cstCodContaEstrutMestra").Value) Then
			mcstCodContaEstrutMestra = ""
		Else
			mcstCodContaEstrutMestra = mvarDset.Fields("cstCodContaEstrutMestra").Value
		End If
		If IsDBNull(mvarDset.Fields("cstDenominacao").Value) Then
			mcstDenominacao = ""
		Else
			mcstDenominacao = mvarDset.Fields("cstDenominacao").Value
		End If
		If IsDBNull(mvarDset.Fields("cstNatureza").Value) Then
			mcstNatureza = ""
		Else
			mcstNatureza = mvarDset.Fields("cstNatureza").Value
		End If
		If IsDBNull(mvarDset.Fields("cstCaractOrganiz").Value) Then
			mcstCaractOrganiz = 0
		Else
			mcstCaractOrganiz = mvarDset.Fields("cstCaractOrganiz").Value
		End If
		If IsDBNull(mvarDset.Fields("cstIdCaracFuncTipoSalar").Value) Then
			mcstIdCaracFuncTipoSalar = 0
		Else
			mcstIdCaracFuncTipoSalar = mvarDset.Fields("cstIdCaracFuncTipoSalar").Value
		End If
		If IsDBNull(mvarDset.Fields("cstIdCaracFuncCodReceb").Value) Then
			mcstIdCaracFuncCodReceb = 0
		Else
			mcstIdCaracFuncCodReceb = mvarDset.Fields("cstIdCaracFuncCodReceb").Value
		End If
		If IsDBNull(mvarDset.Fields("cstIdCaracFuncTipoPessoa").Value) Then
			mcstIdCaracFuncTipoPessoa = 0
		Else
			mcstIdCaracFuncTipoPessoa = mvarDset.Fields("cstIdCaracFuncTipoPessoa").Value
		End If
		If IsDBNull(mvarDset.Fields("cstIdCaracFuncCodMaoObra").Value) Then
			mcstIdCaracFuncCodMaoObra = 0
		Else
			mcstIdCaracFuncCodMaoObra = mvarDset.Fields("cstIdCaracFuncCodMaoObra").Value
		End If
		If IsDBNull(mvarDset.Fields("cstReserva").Value) Then
			mcstReserva = ""
		Else
			mcstReserva = mvarDset.Fields("cstReserva").Value
		End If
		mvarRetorno = 0
		Exit Sub

Trata_Erro: 
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados")
		
		mvarRetorno = 2
	End Sub

	''' <summary>
	''' Deletes the rows matching the three key properties; Retorno is 0 even when nothing matched,
	''' since the affected count is not checked.
	''' </summary>
	Public Sub Exclui()
		Dim vstSQL As String
		vstSQL = ""
		On Error GoTo Trata_Erro
		vstSQL = "DELETE FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = '" & fSqlTexto(mcstCodEmpresa) & "'"
		vstSQL = vstSQL & " AND cstCodPlanoContas = '" & fSqlTexto(mcstCodPlanoContas) & "'"
		vstSQL = vstSQL & " AND cstCodContaEstrutMestra = '" & fSqlTexto(mcstCodContaEstrutMestra) & "'"
		mvarCn.Execute(vstSQL)
		mvarRetorno = 0
		Exit Sub

Trata_Erro: 
		CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
		mvarRetorno = 2
	End Sub

	''' <summary>
	''' Advances the recordset opened by MontaSet and loads the next row; the usual loop is
	''' MontaSet, then LeProximo while Retorno stays 0.
	''' </summary>
	Public Sub LeProximo()
		' Errors are skipped here, so after a failed MoveNext execution still reaches the EOF
		' check and Retorno comes from it or from sMoveDados.
		On Error Resume Next
		If mvarDset Is Nothing Then
			mvarRetorno = 1
			Exit Sub
		End If
		mvarDset.MoveNext()
		If mvarDset.EOF Then
			mvarRetorno = 1
		Else
			sMoveDados()
		End If
	End Sub

	Private Sub Class_Initialize_VB6()
	End Sub

	''' <summary>
	''' Closes only the recordset; the connection in BD is left open for its caller.
	''' </summary>
	Private Sub Class_Terminate_VB6()
		On Error Resume Next
		If Not mvarDset Is Nothing Then
			mvarDset.Close()
		End If
		mvarDset = Nothing
	End Sub

	''' <summary>
	''' Text fields start as empty strings and the Short fields keep their default 0, matching how
	''' sMoveDados maps nulls.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'iniciando variáveis das propriedades
		'iniciando variáveis de valores de retorno das propriedades ReadOnly
		'iniciando variavéis do objeto
		mvarCn = Nothing
		mvarDset = Nothing
		mcstCodEmpresa = ""
		mcstCodPlanoContas = ""
		mcstCodContaEstrutMestra = ""
		mcstDenominacao = ""
		mcstNatureza = ""
		mcstReserva = ""
		mcstCodContabilManad = ""
		Class_Initialize_VB6()
	End Sub

	''' <summary>
	''' Both dispose paths end in Class_Terminate_VB6, which tolerates a recordset that was never
	''' opened.
	''' </summary>
	Public Sub Dispose() Implements System.IDisposable.Dispose
		Dispose(True)
		System.GC.SuppressFinalize(Me)
	End Sub

	''' <summary>
	''' The disposing flag is not consulted; the recordset is closed either way.
	''' </summary>
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		Class_Terminate_VB6()
	End Sub
End Class
