Option Strict Off
Option Explicit On


''' <summary>
''' Maps one row of CST_DEPARA onto properties. Callers fill TipoDePara and CodHumanus as the key,
''' then call Inclui, Edita, Exclui or CalcNroRegs, or call MontaSet and then LeProximo to walk the
''' matching rows. Failures are shown through CR77Lib.oErr and reported in Retorno rather than
''' raised to the caller.
''' </summary>
Friend Class oCST_DEPARA
	Implements System.IDisposable

       Private Const ctObj As String = "oCST_DEPARA"

	'-- Propriedades locais -----------------------
	'--
	Dim mCnx As ADODB.Connection
	'--
	Dim mRst As ADODB.Recordset
	'--
	Dim mRetorno As Integer
	'--
	Dim mTotalSet As Boolean
	'--
	Dim mOrdemSet As Short
	'--
	Dim mTipoBanco As Short
	'-- Propriedades físicas da tabela ------------
       '--
       Dim mTipoDePara As String
       '--
       Dim mCodHumanus As String
       '--
       Dim mDenHumanus As String
       '--
       Dim mCodDestino As String
       '--
       Dim mDenDestino As String

       '-- READ/WRITE - mTipoDePara --------------------------------------
       '--
       Public Property TipoDePara() As String
           Get
               TipoDePara = mTipoDePara
           End Get
           Set(ByVal Value As String)
               ' TipoDePara and CodHumanus form the WHERE key of every statement in this class.
               ' MoveDados overwrites both with the current row, so after MontaSet or LeProximo a
               ' later Edita or Exclui targets the row last read.
               mTipoDePara = Value
           End Set
       End Property

       '-- READ/WRITE - mCodHumanus --------------------------------------
       '--
       Public Property CodHumanus() As String
           Get
               CodHumanus = mCodHumanus
           End Get
           Set(ByVal Value As String)
               mCodHumanus = Value
           End Set
       End Property

       '-- READ/WRITE - mDenHumanus --------------------------------------
       '--
       Public Property DenHumanus() As String
           Get
               DenHumanus = mDenHumanus
           End Get
           Set(ByVal Value As String)
               ' DenHumanus, CodDestino and DenDestino are written by Inclui and Edita but never
               ' used to filter.
               mDenHumanus = Value
           End Set
       End Property

       '-- READ/WRITE - mCodDestino --------------------------------------
       '--
       Public Property CodDestino() As String
           Get
               CodDestino = mCodDestino
           End Get
           Set(ByVal Value As String)
               mCodDestino = Value
           End Set
       End Property

       '-- READ/WRITE - mDenDestino --------------------------------------
       '--
       Public Property DenDestino() As String
           Get
               DenDestino = mDenDestino
           End Get
           Set(ByVal Value As String)
               mDenDestino = Value
           End Set
       End Property

       '-- READ/WRITE - Conexao --------------------------------------
       '--
	Public Property BDConexao() As ADODB.Connection
		Get
			BDConexao = mCnx
		End Get
		Set(ByVal Value As ADODB.Connection)
			' Assigning a connection resets mTotalSet to False. TotalSet must therefore be set
			' after BDConexao, or the whole-table mode is silently lost.
			mCnx = Value
               mTotalSet = False
		End Set
	End Property

	'-- READ ONLY - Retorno --------------------------
	'--
	Public ReadOnly Property Retorno() As Integer
		Get
			' Codes set in this class are 0 for success or a row loaded, 1 for no row or end of
			' set, and 2 for an error. Inclui sets 15 when the key already exists, and Edita sets
			' 45 when it does not. CalcNroRegs never touches this value.
			Retorno = mRetorno
		End Get
	End Property

	'-- WRITE ONLY Total --------------------------
	'--
	Public WriteOnly Property TotalSet() As Boolean
		Set(ByVal Value As Boolean)
			' When True, CalcNroRegs counts every row and Exclui deletes every row of CST_DEPARA.
			' MontaSet drops only the CodHumanus condition and still filters by TipoDePara.
			mTotalSet = Value
		End Set
	End Property

	'-- WRITE ONLY - BDClasse --------------------------
	'--
	Public WriteOnly Property BDClasse() As Short
		Set(ByVal Value As Short)
			' New sets this to -1. CalcNroRegs and MontaSet refuse to run while it is still -1. No
			' other value is inspected here.
			mTipoBanco = Value
		End Set
	End Property

	'-- WRITE ONLY - OrdemSet --------------------------
	'--
	Public WriteOnly Property OrdemSet() As Short
		Set(ByVal Value As Short)
			' Only 1 adds ORDER BY CodHumanus ASC in MontaSet. Any other value leaves the row
			' order to the database.
			mOrdemSet = Value
		End Set
	End Property

	'-- FUNC - CalcNroRegs - Totaliza registros no arquivo CST_DEPARA ---
	'--
	Public Function CalcNroRegs() As Integer

		'-- Declara variaveis
		Dim oRst As ADODB.Recordset
		Dim mSQL As String
		Dim oSQL As CRSql80.CRSql

		' Any runtime error jumps to CalcNroRegs_Err, which reports it and returns 0. A count of 0
		' can therefore also mean failure.
		On Error GoTo CalcNroRegs_Err

		'--
		mSQL = ""

		'-- Verifica se BD Foi SETADO
		If mTipoBanco = -1 Then
			' Without BDClasse set, the count is 0 and no query is sent.
			Call CR77Lib.oErr.CR_ExibeErros(1020, "", vbCritical, "Método: CalcNroRegs", 1)
			CalcNroRegs = 0
			Exit Function
		End If

		'-- Monta SQL SELECT
		'--
		mSQL = "SELECT COUNT(*) AS TotReg"
		'--
		mSQL = mSQL & " FROM " & "CST_DEPARA"
		'-- Verifica se sera pelo total
		'--
		If mTotalSet = False Then
			'--
			mSQL = mSQL & " WHERE "
			'--
			mSQL = mSQL & "TipoDePara =$[" & mTipoDePara & "]"
			'--
			mSQL = mSQL & " AND "
			'--
			mSQL = mSQL & "CodHumanus =$[" & mCodHumanus & "]"
		End If

		'-- Traduz SQL
		'--
		oSQL = CR77Lib.oSQL
		' Values are spliced between $[ ] markers and the text goes through CR_Traduz. Only its
		' CR_SQLGerado output reaches the connection.
		If oSQL.CR_Traduz(mSQL, False) Then
			' The count is read as "0" concatenated with TotReg and converted back to Integer
			' under Option Strict Off. For example, 12 becomes "012" and then 12.
			oRst = mCnx.Execute(oSQL.CR_SQLGerado, , 0)
		Else
			' On a translation failure the result is left at its default of 0 and control goes to
			' the common exit.
			Call CR77Lib.oErr.CR_ExibeErros(1019, oSQL.CR_MsgErro & vbNewLine & oSQL.CR_SQLGerado, vbCritical, "Método: CalcNroRegs", 0)
			GoTo CalcNroRegs_Sai
		End If
		'--
		oSQL = Nothing

		'--
		CalcNroRegs = 0 & oRst.Fields("TotReg").Value

' This is the shared exit for success, translation failure and the Resume from the error handler,
' so the recordset reference is released on every path.
CalcNroRegs_Sai:

		'--
		oRst = Nothing

		'--
		Exit Function

CalcNroRegs_Err:

		'-- Exibe BOX de erro
		'--
		Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: CalcNroRegs", 0)

		'--
		CalcNroRegs = 0
		' Resume clears the error state before the exit path runs.
		Resume CalcNroRegs_Sai

	End Function


	'-- SUB - Edita ------------------------------------
	'--
	Public Sub Edita()

		'-- Declara variaveis
		Dim oRst As ADODB.Recordset
		Dim mSQL As String
		Dim oSQL As CRSql80.CRSql

		' Edita first confirms that the key exists, so the UPDATE is never issued for a missing
		' row.
		On Error GoTo Edita_Err

		'-- Monta SQL VERIFICA JA EXISTENCIA
		'--
		mSQL = "SELECT CodHumanus"
		'--
		mSQL = mSQL & " FROM " & "CST_DEPARA"
		'--
		mSQL = mSQL & " WHERE "
		'--
           mSQL = mSQL & "TipoDePara =$[" & mTipoDePara & "]"
           '--
           mSQL = mSQL & " AND "
		'--
		mSQL = mSQL & "CodHumanus =$[" & mCodHumanus & "]"

		'-- Traduz SQL
		'--
		oSQL = CR77Lib.oSQL
		' This is the existence query. Its recordset is only checked for EOF.
		If oSQL.CR_Traduz(mSQL, False) Then
			oRst = mCnx.Execute(oSQL.CR_SQLGerado, , 0)
		Else
			Call CR77Lib.oErr.CR_ExibeErros(1019, oSQL.CR_MsgErro & vbNewLine & oSQL.CR_SQLGerado, vbCritical, "Método: Edita", 0)
			' A translation failure returns 2 directly, without passing through Edita_Sai.
			mRetorno = 2
			Exit Sub
		End If
		'--
		oSQL = Nothing

		'--
		If oRst.EOF Then
			' No row with this TipoDePara and CodHumanus means nothing is updated, and Retorno is
			' 45.
			mRetorno = 45
			GoTo Edita_Sai
		End If

		'--
		mSQL = "UPDATE CST_DEPARA SET "
           '--
		mSQL = mSQL & "DenHumanus =$[" & mDenHumanus & "],"
           '--
		mSQL = mSQL & "CodDestino =$[" & mCodDestino & "], "
           '--
		mSQL = mSQL & "DenDestino =$[" & mDenDestino & "]"
           '--
           mSQL = mSQL & " WHERE "
		'--
           mSQL = mSQL & "TipoDePara =$[" & mTipoDePara & "]"
           '--
           mSQL = mSQL & " AND "
		'--
		mSQL = mSQL & "CodHumanus =$[" & mCodHumanus & "]"

		'-- Traduz SQL
		'--
		oSQL = CR77Lib.oSQL
		' The UPDATE rewrites DenHumanus, CodDestino and DenDestino only. The key columns are used
		' just to locate the row.
		If oSQL.CR_Traduz(mSQL, False) Then
			mCnx.Execute(oSQL.CR_SQLGerado)
		Else
			Call CR77Lib.oErr.CR_ExibeErros(1019, oSQL.CR_MsgErro & vbNewLine & oSQL.CR_SQLGerado, vbCritical, "Método: Edita", 0)
			' The existence check has already succeeded at this point, so 2 here means only the
			' UPDATE text failed to translate.
			mRetorno = 2
			Exit Sub
		End If
		'--
		oSQL = Nothing

		'--
		mRetorno = 0

' Retorno is 0 only when the UPDATE was executed.
Edita_Sai:

		'--
		oRst = Nothing

		'--
		Exit Sub

Edita_Err:

		'-- Exibe BOX de erro
		'--
		Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Edita", 0)

		'--
		mRetorno = 2
		' Any runtime error leaves Retorno at 2 and still releases the recordset.
		Resume Edita_Sai

	End Sub


	'-- SUB - Exclui ------------------------------------
	'--
	Public Sub Exclui()

		'-- Declara variaveis
		Dim mSQL As String
		Dim oSQL As CRSql80.CRSql

		' Exclui does no existence check. Deleting a key that is not present still ends with
		' Retorno 0.
		On Error GoTo Exclui_Err

		'-- Monta SQL DELETE
		'--
		mSQL = "DELETE FROM CST_DEPARA"
		'-- Verifica se sera pelo total
		'--
		If mTotalSet = False Then
			'--
			mSQL = mSQL & " WHERE "
			'--
               mSQL = mSQL & "TipoDePara =$[" & mTipoDePara & "]"
               '--
               mSQL = mSQL & " AND "
			'--
			mSQL = mSQL & "CodHumanus =$[" & mCodHumanus & "]"
		End If

		'-- Traduz SQL
		'--
		oSQL = CR77Lib.oSQL
		' With mTotalSet False this removes the row matching the key. With True the statement has
		' no WHERE and empties the table.
		If oSQL.CR_Traduz(mSQL, False) Then
			mCnx.Execute(oSQL.CR_SQLGerado)
		Else
			Call CR77Lib.oErr.CR_ExibeErros(1019, oSQL.CR_MsgErro & vbNewLine & oSQL.CR_SQLGerado, vbCritical, "Método: Exclui", 0)
			' On a translation failure nothing is deleted.
			mRetorno = 2
			Exit Sub
		End If
		'--
		oSQL = Nothing

		'--
		mRetorno = 0

' There is no recordset here, so the exit only leaves the sub.
Exclui_Sai:

		'--
		Exit Sub

Exclui_Err:

		'-- Exibe BOX de erro
		'--
		Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Exclui", 0)

		'--
		mRetorno = 2
		' Runtime errors from Execute end here with Retorno 2.
		Resume Exclui_Sai

	End Sub


	'-- SUB - Inclui ------------------------------------
	'--
	Public Sub Inclui()

		'-- Declara variaveis
		Dim oRst As ADODB.Recordset
		Dim mSQL As String
		Dim oSQL As CRSql80.CRSql

		' Inclui runs the same key lookup as Edita, but with the opposite outcome: a found row
		' blocks the insert.
		On Error GoTo Inclui_Err

		'-- Monta SQL VERIFICA JA EXISTENCIA
		'--
		mSQL = "SELECT CodHumanus"
		'--
		mSQL = mSQL & " FROM " & "CST_DEPARA"
		'--
		mSQL = mSQL & " WHERE "
		'--
           mSQL = mSQL & "TipoDePara =$[" & mTipoDePara & "]"
           '--
           mSQL = mSQL & " AND "
		'--
		mSQL = mSQL & "CodHumanus =$[" & mCodHumanus & "]"

		'-- Traduz SQL
		'--
		oSQL = CR77Lib.oSQL
		' The lookup selects CodHumanus only, because just the presence of a row matters.
		If oSQL.CR_Traduz(mSQL, False) Then
			oRst = mCnx.Execute(oSQL.CR_SQLGerado, , 0)
		Else
			Call CR77Lib.oErr.CR_ExibeErros(1019, oSQL.CR_MsgErro & vbNewLine & oSQL.CR_SQLGerado, vbCritical, "Método: Inclui", 0)
			mRetorno = 2
			Exit Sub
		End If
		'--
		oSQL = Nothing

		'--
		If Not (oRst.EOF) Then
			' An existing key gives Retorno 15, and no INSERT is sent.
			mRetorno = 15
			GoTo Inclui_Sai
		End If

		'-- Monta SQL INSERT
		'--
		mSQL = "INSERT INTO CST_DEPARA "
		'--
		mSQL = mSQL & "("
		' The column list and the VALUES list must stay in the same order, because values are
		' matched to columns by position.
		mSQL = mSQL & "TipoDePara,"
		mSQL = mSQL & "CodHumanus,"
		mSQL = mSQL & "DenHumanus,"
		mSQL = mSQL & "CodDestino,"
		mSQL = mSQL & "DenDestino"
		'--
		mSQL = mSQL & ")"
		'--
		mSQL = mSQL & " VALUES "
		'--
		mSQL = mSQL & "("
		'--
		mSQL = mSQL & "$[" & mTipoDePara & "],"
           '--
           mSQL = mSQL & "$[" & mCodHumanus & "],"
           '--
           mSQL = mSQL & "$[" & mDenHumanus & "],"
           '--
		mSQL = mSQL & "$[" & mCodDestino & "],"
           '--
           mSQL = mSQL & "$[" & mDenDestino & "]"
		'--
		mSQL = mSQL & ")"

		'-- Traduz SQL
		'--
		oSQL = CR77Lib.oSQL
		If oSQL.CR_Traduz(mSQL, False) Then
			' All five properties are written as they stand, including empty strings set by New.
			mCnx.Execute(oSQL.CR_SQLGerado)
		Else
			Call CR77Lib.oErr.CR_ExibeErros(1019, oSQL.CR_MsgErro & vbNewLine & oSQL.CR_SQLGerado, vbCritical, "Método: Inclui", 0)
			' The lookup recordset is not released on this early exit.
			mRetorno = 2
			Exit Sub
		End If
		'--
		oSQL = Nothing

		'--
		mRetorno = 0

' Reached after a duplicate key, after a successful insert, or from the error handler.
Inclui_Sai:

		'--
		oRst = Nothing

		'--
		Exit Sub

Inclui_Err:

		'-- Exibe BOX de erro
		'--
		Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: Inclui", 0)

		'--
		mRetorno = 2
		' Retorno is 2 for any runtime error, including a failed Execute.
		Resume Inclui_Sai

	End Sub


	'-- SUB - LeProximo ------------------------------------
	'--
	Public Sub LeProximo()

		' Errors are ignored here, so a failing MoveNext falls through to the EOF test instead of
		' being reported.
		On Error Resume Next

		'--
		If mRst Is Nothing Then
			' LeProximo needs a prior successful MontaSet, because only MontaSet fills mRst.
			mRetorno = 1
			Exit Sub
		End If

		'--
		mRst.MoveNext()

		'--
		If mRst.EOF Then
			' Past the last row the properties keep the values of the last row read.
			mRetorno = 1
			Exit Sub
		End If

		'--
		MoveDados()

	End Sub


	'-- SUB - MontaSet ------------------------------------
	'--
	Public Sub MontaSet()

		'-- Declara Variaveis
		Dim mSQL As String
		Dim oSQL As CRSql80.CRSql

		' The connection and BDClasse checks run before any query is built, and each failure
		' returns 2.
		On Error GoTo MontaSet_Err

		'--
		mSQL = ""

		'-- Verifica se BD Foi SETADO
		If mCnx Is Nothing Then
			' The connection is checked first, so without one the BDClasse error is never shown.
			Call CR77Lib.oErr.CR_ExibeErros(1002, "", vbCritical, "Método: MontaSet", 1)
			mRetorno = 2
			Exit Sub
		End If
		'-- Verifica se BD Foi SETADO
		If mTipoBanco = -1 Then
			' Calling MontaSet without BDClasse ends here, even when a connection is set.
			Call CR77Lib.oErr.CR_ExibeErros(1020, "", vbCritical, "Método: MontaSet", 1)
			mRetorno = 2
			Exit Sub
		End If

		'--
		mRst = Nothing
		'--
		mRst = New ADODB.Recordset

		'-- Monta SQL SELECT
		'--
		mSQL = "SELECT *"
		'--
		mSQL = mSQL & " FROM " & "CST_DEPARA"
		'--
		mSQL = mSQL & " WHERE "
		'--
           mSQL = mSQL & "TipoDePara =$[" & mTipoDePara & "]"
		'-- Verifica se sera pelo total
		'--
		If mTotalSet = False Then
			'--
			mSQL = mSQL & " AND "
			'--
			mSQL = mSQL & "CodHumanus =$[" & mCodHumanus & "]"
		End If
		'-- Verifica se sera ordem crescente
		'--
		Select Case mOrdemSet
			' Only value 1 adds ordering. Unlisted values produce no ORDER BY clause.
			Case 1
                   mSQL = mSQL & " ORDER BY "
                   '--
                   mSQL = mSQL & "CodHumanus ASC"
		End Select

		'-- Traduz SQL
		'--
		oSQL = CR77Lib.oSQL
		If oSQL.CR_Traduz(mSQL, False) Then
			' The opened recordset stays in mRst so that LeProximo can continue from the first
			' row.
			mRst = mCnx.Execute(oSQL.CR_SQLGerado, , 0)
		Else
			Call CR77Lib.oErr.CR_ExibeErros(1019, oSQL.CR_MsgErro & vbNewLine & oSQL.CR_SQLGerado, vbCritical, "Método: MontaSet", 0)
			mRetorno = 2
			Exit Sub
		End If
		'--
		oSQL = Nothing

		'--
		If mRst.EOF Then
			' For an empty result the properties keep the filter values the caller set, and
			' Retorno is 1.
			mRetorno = 1
			Exit Sub
		End If

		'--
		MoveDados()

' On success Retorno was already set to 0 by MoveDados.
MontaSet_Sai:

		'--
		Exit Sub

MontaSet_Err:

		'-- Exibe BOX de erro
		'--
		Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MontaSet", 0)

		'--
		mRetorno = 2
		' Resume leaves the handler, so Retorno stays 2 after the error is shown.
		Resume MontaSet_Sai
		Resume

	End Sub


	'-- SUB - MoveDados ------------------------------------
	'--
	Private Sub MoveDados()

		' MoveDados is shared by MontaSet and LeProximo, and is the only place the properties are
		' loaded from a row.
		On Error GoTo MoveDados_Err

		'-- Verifica se é nulo
		If mRst Is Nothing Then
			' Guards against a call before MontaSet has opened a recordset.
			mRetorno = 1
			Exit Sub
		End If

		'-- Verifica final do arquivo
		If mRst.EOF Then
			' Past this point all five columns are copied with "" prefixed, so each property
			' receives text. The key pair is overwritten too.
			mRetorno = 1
			Exit Sub
		End If

           '--
           mTipoDePara = "" & mRst.Fields("TipoDePara").Value
           '--
           mCodHumanus = "" & mRst.Fields("CodHumanus").Value
           '--
           mDenHumanus = "" & mRst.Fields("DenHumanus").Value
           '--
           mCodDestino = "" & mRst.Fields("CodDestino").Value
           '--
           mDenDestino = "" & mRst.Fields("DenDestino").Value

		'--
		mRetorno = 0

MoveDados_Sai:

		'--
		Exit Sub

' An error while reading a column leaves earlier columns already copied and later ones unchanged,
' with Retorno 2.
MoveDados_Err:

		'-- Exibe BOX de erro
		'--
		Call CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Método: MoveDados", 0)

		'--
		mRetorno = 2
		Resume MoveDados_Sai
	End Sub

	'-- Construtor e Destrutor da Classe ------------------------------------
	Private Sub Class_Initialize_VB6()
	End Sub

	''' <summary>
	''' Releases the recordset and connection references without closing them. It runs from both
	''' Finalize and Dispose.
	''' </summary>
	Private Sub Class_Terminate_VB6()

		On Error Resume Next

		'--
		mRst = Nothing
		mCnx = Nothing

	End Sub


	Public Sub New()
		MyBase.New()
		'--
		mCnx = Nothing
		mRst = Nothing
		' -1 marks BDClasse as not yet set, which CalcNroRegs and MontaSet test for.
		mTipoBanco = -1
           '--
           mTipoDePara = ""
           mCodHumanus = ""
           mDenHumanus = ""
           mCodDestino = ""
           mDenDestino = ""
		Class_Initialize_VB6()
	End Sub

	Protected Overrides Sub Finalize()
		Class_Terminate_VB6()
		MyBase.Finalize()
	End Sub


#Region "IDisposable Support"
       ''' <summary>
       ''' Runs the same cleanup whatever the disposing flag is.
       ''' </summary>
       Protected Overridable Overloads Sub Dispose(disposing As Boolean)
           Class_Terminate_VB6()
       End Sub

       Public Overloads Sub Dispose() Implements IDisposable.Dispose
           Dispose(True)
           ' Suppressing finalization after Dispose keeps Class_Terminate_VB6 from running a
           ' second time.
           GC.SuppressFinalize(Me)
       End Sub
#End Region

   End Class
