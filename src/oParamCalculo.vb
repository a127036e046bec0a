Option Strict Off
Option Explicit On


''' <summary>
''' Reads PARAMCALC rows into properties for one query at a time. The caller sets BD and the filter
''' properties, calls MontaSet, and then calls LeProximo while Retorno stays 0. The filter
''' properties double as outputs, so after a read they hold the current row's values instead of what
''' was set.
''' </summary>
Friend Class o77ParametroCalculo
	Implements System.IDisposable
	'-------------------------------------
	'-- PRIVATE DECLARATIONS
	'-------------------------------------
	Private mvarCn As ADODB.Connection ''local copy
	''' <summary>
	''' Stays open between MontaSet and LeProximo. MontaSet closes the previous one before
	''' requerying, and Class_Terminate_VB6 closes it at the end.
	''' </summary>
	Private mvarDset As ADODB.Recordset ''local copy
	''' <summary>
	''' 0 means a row was loaded, 1 means no row or end of set, and 2 means a missing connection or
	''' a runtime error.
	''' </summary>
	Private mvarRetorno As Short '' local copy
	Private mvarTipoBanco As Short '' local copy
	'-------------------------------------
	'-- PUBLIC PROPERTIES
	'-------------------------------------

	'-- Propriedades locais -----------------------
	'--
	Private mpclCodEmpresa As String
	'--
	Private mpclCodFolha As String
	'--
	Private mpclDataCompetencia As Integer
	'--
	Private mpclDtInicVigencia As String
	'--
	Private mpclDtFimVigencia As String
	'--
	Private mpclCaracFolha As Short
	'--
	Private mpclValidFolha As Short
	'--
	Private mpclDataPagto As String
	'--
	Private mpclDataCompetComplem As String
	'--
	Private mpclReserva As String

	'-- Propriedades locais para montagem do W.H.E.R.E. -------------------------
	'--
	Private mpclIdEspecif As Short
	'--
	Private mpclIntervCompet As Short
	'--
	Private mpclCompetInicial As Integer
	'--
	Private mpclCompetFinal As Integer

	'-- Inicializa
	Public Sub New()
		MyBase.New()
		' Only these three strings are cleared. The other string fields stay Nothing and the
		' numeric ones stay 0 until sMoveDados loads a row.
		mpclCodEmpresa = ""
		mpclCodFolha = ""
		mpclReserva = ""
		Class_Initialize_VB6()
	End Sub

	'-- READ/WRITE - CodEmpresa -----------------------
	'--
	Public Property CodEmpresa() As String
		Get
			CodEmpresa = mpclCodEmpresa
		End Get
		Set(ByVal Value As String)
			' This filter is always applied, with single quotes doubled by Replace, so O'B is sent
			' as 'O''B'. A successful read replaces it with the row's pclCodEmpresa.
			mpclCodEmpresa = Value
		End Set
	End Property

	'-- READ/WRITE - CodFolha -----------------------
	'--
	Public Property CodFolha() As String
		Get
			CodFolha = mpclCodFolha
		End Get
		Set(ByVal Value As String)
			' This filters only when IdEspecif is 1, and it is quoted the same way as CodEmpresa.
			mpclCodFolha = Value
		End Set
	End Property

	'-- WRITE ONLY - CompetFinal -----------------------
	'--
	Public WriteOnly Property CompetFinal() As Integer
		Set(ByVal Value As Integer)
			' Used only when IntervCompet is 1. It is never overwritten by a read, so it survives
			' across MontaSet calls.
			mpclCompetFinal = Value
		End Set
	End Property

	'-- WRITE ONLY - CompetInicial -----------------------
	'--
	Public WriteOnly Property CompetInicial() As Integer
		Set(ByVal Value As Integer)
			' BETWEEN is inclusive, so an initial value of 5 with a final value of 9 matches 5, 9
			' and everything between. An initial value above the final one matches nothing.
			mpclCompetInicial = Value
		End Set
	End Property

	'-- READ/WRITE - DataCompetencia -----------------------
	'--
	Public Property DataCompetencia() As Integer
		Get
			DataCompetencia = mpclDataCompetencia
		End Get
		Set(ByVal Value As Integer)
			' When IntervCompet is not 1, this is the equality filter. It is also overwritten by
			' each read, and a null column gives 0.
			mpclDataCompetencia = Value
		End Set
	End Property

	'-- READ/WRITE - DtInicVigencia -----------------------
	'--
	Public Property DtInicVigencia() As String
		Get
			DtInicVigencia = mpclDtInicVigencia
		End Get
		Set(ByVal Value As String)
			mpclDtInicVigencia = Value
		End Set
	End Property

	'-- READ/WRITE - DtFimVigencia -----------------------
	'--
	Public Property DtFimVigencia() As String
		Get
			DtFimVigencia = mpclDtFimVigencia
		End Get
		Set(ByVal Value As String)
			mpclDtFimVigencia = Value
		End Set
	End Property

	'-- WRITE ONLY - IdEspecif -----------------------
	'--
	Public WriteOnly Property IdEspecif() As Short
		Set(ByVal Value As Short)
			' A value of 1 adds the CodFolha and CaracFolha conditions. Any other value returns
			' every folha of the company, ordered by pclCodFolha and then pclDtInicVigencia.
			mpclIdEspecif = Value
		End Set
	End Property

	'-- READ/WRITE - CaracFolha -----------------------
	'--
	Public Property CaracFolha() As Short
		Get
			CaracFolha = mpclCaracFolha
		End Get
		Set(ByVal Value As Short)
			' This is an unquoted numeric filter, applied only when IdEspecif is 1.
			mpclCaracFolha = Value
		End Set
	End Property

	'-- WRITE ONLY - IntervCompet -----------------------
	'--
	Public WriteOnly Property IntervCompet() As Short
		Set(ByVal Value As Short)
			' A value of 1 switches the period filter from DataCompetencia equality to the
			' CompetInicial to CompetFinal range.
			mpclIntervCompet = Value
		End Set
	End Property

	'-- READ/WRITE - ValidFolha -----------------------
	'--
	Public Property ValidFolha() As Short
		Get
			ValidFolha = mpclValidFolha
		End Get
		Set(ByVal Value As Short)
			' This condition is always part of the WHERE, concatenated unquoted.
			mpclValidFolha = Value
		End Set
	End Property

	'-- READ/WRITE - DataPagto -----------------------
	'--
	Public Property DataPagto() As String
		Get
			DataPagto = mpclDataPagto
		End Get
		Set(ByVal Value As String)
			mpclDataPagto = Value
		End Set
	End Property

	'-- READ/WRITE - DataCompetComplem -----------------------
	'--
	Public Property DataCompetComplem() As String
		Get
			DataCompetComplem = mpclDataCompetComplem
		End Get
		Set(ByVal Value As String)
			mpclDataCompetComplem = Value
		End Set
	End Property

	'-- READ/WRITE - Reserva -----------------------
	'--
	Public Property Reserva() As String
		Get
			Reserva = mpclReserva
		End Get
		Set(ByVal Value As String)
			mpclReserva = Value
		End Set
	End Property

	'-- READ/WRITE - BDConexao -----------------------
	'--
	Public Property BD() As ADODB.Connection
		Set(ByVal Value As ADODB.Connection)
			' MontaSet needs this connection. Without it, MontaSet shows a MsgBox6 message and
			' sets Retorno to 2 without querying. The SQL here is built directly and sent to this
			' connection, with no CR_Traduz step.
			mvarCn = Value
		End Set
		Get
			BD = mvarCn
		End Get
	End Property

	'-- READ ONLY - Retorno -----------------------
	'--
	Public ReadOnly Property Retorno() As Short
		Get
			Retorno = mvarRetorno
		End Get
	End Property

	'-- WRITE ONLY - TipoBanco --------------------------
	'--
	Public WriteOnly Property TipoBanco() As Short
		Set(ByVal Value As Short)
			mvarTipoBanco = Value
		End Set
	End Property

	'----------------------------------
	'-- METHODS
	'----------------------------------

	'-- SUB - MontaSet - Parametros para calculo -------------
	'--
	Public Sub MontaSet()

		'-- Declara VAriaveis
		Dim mSQL As String

10000:      mSQL = ""


10005:      If mvarCn Is Nothing Then
10010:          VBLibrary.VB6Methods.MsgBox6("oParamCalculo:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
10015:          mvarRetorno = 2
10020:      Else
10030:          On Error GoTo 10150

10035:          If Not (mvarDset Is Nothing) Then mvarDset.Close()
10037:          mvarDset = Nothing

10040:          mSQL = "SELECT * "
10045:          mSQL = mSQL & " FROM PARAMCALC WHERE "
10050:          mSQL = mSQL & " pclCodEmpresa ='" & Replace(mpclCodEmpresa, "'", "''") & "'"
10055:          If mpclIntervCompet = 1 Then
10060:              mSQL = mSQL & " AND pclDataCompetencia BETWEEN " & mpclCompetInicial & " AND " & mpclCompetFinal
10065:          Else
10070:              mSQL = mSQL & " AND pclDataCompetencia = " & mpclDataCompetencia
10075:          End If
10080:          mSQL = mSQL & " AND pclValidFolha =" & mpclValidFolha
10085:          If mpclIdEspecif = 1 Then
10090:              mSQL = mSQL & " AND pclCodFolha ='" & Replace(mpclCodFolha, "'", "''") & "'"
10095:              mSQL = mSQL & " AND pclCaracFolha =" & mpclCaracFolha
10100:          End If
10105:          mSQL = mSQL & " ORDER BY pclCodFolha ASC, pclDtInicVigencia ASC"

10110:          mvarDset = mvarCn.Execute(mSQL, , 0)

10115:          If mvarDset.EOF Then
10120:              mvarRetorno = 1
10125:              Exit Sub
               End If

10135:          Call sMoveDados()

10140:          Exit Sub

10150:          Call CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
10155:          mvarRetorno = 2
10160:      End If

       End Sub

	''' <summary>
	''' Called after MontaSet's first row and after each LeProximo move. Null columns become "" for
	''' strings or 0 for numbers. Other values are converted implicitly under Option Strict Off, so
	''' a value out of range for Short raises an error that ends with Retorno 2, leaving earlier
	''' fields updated and later ones unchanged.
	''' </summary>
	Private Sub sMoveDados()

10000:

10005:      On Error GoTo 10315

10010:      If mvarDset Is Nothing Then
10015:          mvarRetorno = 1
10020:          Exit Sub
           End If

10030:      If mvarDset.EOF Then
10035:          mvarRetorno = 1
10040:          Exit Sub
           End If


10050:      If IsDBNull(mvarDset.Fields("pclCodEmpresa").Value) Then
10055:          mpclCodEmpresa = ""
10060:      Else
10065:          mpclCodEmpresa = mvarDset.Fields("pclCodEmpresa").Value
10070:      End If

10075:      If IsDBNull(mvarDset.Fields("pclCodFolha").Value) Then
10080:          mpclCodFolha = ""
10085:      Else
10090:          mpclCodFolha = mvarDset.Fields("pclCodFolha").Value
10095:      End If


10100:      If IsDBNull(mvarDset.Fields("pclDataCompetencia").Value) Then
10105:          mpclDataCompetencia = 0
10110:      Else
10115:          mpclDataCompetencia = mvarDset.Fields("pclDataCompetencia").Value
10120:      End If

10125:      If IsDBNull(mvarDset.Fields("pclDtInicVigencia").Value) Then
10130:          mpclDtInicVigencia = ""
10135:      Else
10140:          mpclDtInicVigencia = mvarDset.Fields("pclDtInicVigencia").Value
10145:      End If

10150:      If IsDBNull(mvarDset.Fields("pclDtFimVigencia").Value) Then
10155:          mpclDtFimVigencia = ""
10160:      Else
10165:          mpclDtFimVigencia = mvarDset.Fields("pclDtFimVigencia").Value
10170:      End If

10175:      If IsDBNull(mvarDset.Fields("pclCaracFolha").Value) Then
10180:          mpclCaracFolha = 0
10185:      Else
10190:          mpclCaracFolha = mvarDset.Fields("pclCaracFolha").Value
10195:      End If

10200:      If IsDBNull(mvarDset.Fields("pclValidFolha").Value) Then
10205:          mpclValidFolha = 0
10210:      Else
10215:          mpclValidFolha = mvarDset.Fields("pclValidFolha").Value
10220:      End If

10225:      If IsDBNull(mvarDset.Fields("pclDataPagto").Value) Then
10230:          mpclDataPagto = ""
10235:      Else
10240:          mpclDataPagto = mvarDset.Fields("pclDataPagto").Value
10245:      End If

10250:      If IsDBNull(mvarDset.Fields("pclDataCompetComplem").Value) Then
10255:          mpclDataCompetComplem = ""
10260:      Else
10265:          mpclDataCompetComplem = mvarDset.Fields("pclDataCompetComplem").Value
10270:      End If

10275:      If IsDBNull(mvarDset.Fields("pclReserva").Value) Then
10280:          mpclReserva = ""
10285:      Else
10290:          mpclReserva = mvarDset.Fields("pclReserva").Value
10295:      End If

10300:      mvarRetorno = 0

10305:      Exit Sub


10315:      Call CR77Lib.oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados")
10320:      mvarRetorno = 2
10325:      Exit Sub
	End Sub

	'-- SUB - LeProximo ------------------------------------
	'--
	Public Sub LeProximo()

10000:      On Error Resume Next

10005:      If mvarDset Is Nothing Then
10010:          mvarRetorno = 1
10015:          Exit Sub
10020:      End If

10025:      mvarDset.MoveNext()

10030:      If mvarDset.EOF Then
10035:          mvarRetorno = 1
10040:          Exit Sub
10045:      End If

10050:      Call sMoveDados()

       End Sub


	'-- Construtor e Destrutor da Classe ------------------------------------
	Private Sub Class_Initialize_VB6()
           ' Starting with both references cleared lets MontaSet and Class_Terminate_VB6 test for
           ' Nothing.
           mvarCn = Nothing
           mvarDset = Nothing
       End Sub

	''' <summary>
	''' Closes and drops the recordset only. The connection passed through BD is left untouched.
	''' </summary>
	Private Sub Class_Terminate_VB6()
10000:      On Error Resume Next
10005:      If Not (mvarDset Is Nothing) Then mvarDset.Close()
10010:      mvarDset = Nothing
       End Sub

       Protected Overrides Sub Finalize()
           Class_Terminate_VB6()
           MyBase.Finalize()
       End Sub

#Region "IDisposable Support"
       Protected Overridable Overloads Sub Dispose(disposing As Boolean)
           ' Runs the same cleanup whatever the disposing flag is.
           Class_Terminate_VB6()
       End Sub

       Public Overloads Sub Dispose() Implements IDisposable.Dispose
           Dispose(True)
           ' Suppressing finalization after Dispose prevents a second Close attempt from Finalize.
           GC.SuppressFinalize(Me)
       End Sub
#End Region


   End Class
