' Stands in for ADODB (Microsoft ActiveX Data Objects) over MariaDB: a small working replacement
' that hands the SQL on to MySqlConnector. Recordsets read all their rows into memory when they are
' opened (a client-side cursor), so several can stay open on one connection.

Namespace ADODB

    Public Enum CommandTypeEnum
        adCmdText = 1
    End Enum

    Public Enum CursorTypeEnum
        adOpenForwardOnly = 0
    End Enum

    Public Enum DataTypeEnum
        adSmallInt = 2
        adVarChar = 200
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Class Connection
        Private mCnx As MySqlConnection

        Public Property ConnectionString As String = ""

        ' 0 closed, 1 open (adStateClosed, adStateOpen).
        Public ReadOnly Property State As Integer
            Get
                If mCnx Is Nothing Then Return 0
                Return If(mCnx.State = Data.ConnectionState.Open, 1, 0)
            End Get
        End Property

        ' Takes MySqlConnector keys; a Provider key is dropped. NULL dates and zero dates come back
        ' as DBNull and Date, TINYINT as a number, CHAR(36) as text. The session runs with
        ' NO_BACKSLASH_ESCAPES (the program's SQL doubles quotes only) and without strict mode.
        Public Sub Open(Optional ConnectionString As String = "")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Dim oChaves As New Data.Common.DbConnectionStringBuilder()
            oChaves.ConnectionString = Me.ConnectionString
            oChaves.Remove("Provider")
            Dim oCfg As New MySqlConnectionStringBuilder(oChaves.ConnectionString)
            oCfg.AllowUserVariables = True
            oCfg.ConvertZeroDateTime = True
            oCfg.TreatTinyAsBoolean = False
            oCfg.GuidFormat = MySqlGuidFormat.None
            mCnx = New MySqlConnection(oCfg.ConnectionString)
            mCnx.Open()
            Using oCmd As New MySqlCommand("SET SESSION sql_mode = 'NO_BACKSLASH_ESCAPES,NO_ENGINE_SUBSTITUTION'", mCnx)
                oCmd.ExecuteNonQuery()
            End Using
        End Sub

        ' Returns the rows of a query, or a closed Recordset for a statement that returns none.
        Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            ' Options is ignored in this stub, so the text always runs as plain SQL; in ADO it
            ' tells the provider how to evaluate CommandText, for example as a table name or a
            ' stored procedure.
            Using oCmd As New MySqlCommand(CommandText, mCnx)
                Return Executa(oCmd, RecordsAffected)
            End Using
        End Function

        Friend Function Executa(ByVal oCmd As MySqlCommand, ByRef RecordsAffected As Object) As Recordset
            If mCnx Is Nothing Then Throw New InvalidOperationException("A conexão com o banco de dados não está aberta.")
            oCmd.Connection = mCnx
            Dim oRs As New Recordset()
            Using oLeitor As MySqlDataReader = oCmd.ExecuteReader()
                Do
                    ' Only the first result set with columns is kept, and later ones are read past
                    ' and lost; ADO keeps them for Recordset.NextRecordset, which this stub's
                    ' Recordset lacks.
                    If oLeitor.FieldCount > 0 AndAlso Not oRs.State = 1 Then oRs.Carrega(oLeitor)
                Loop While oLeitor.NextResult()
                oLeitor.Close()
                RecordsAffected = oLeitor.RecordsAffected
            End Using
            Return oRs
        End Function
    End Class

    Public Class Recordset
        Private mNomes As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private mLinhas As New List(Of Object())
        Private mPos As Integer
        Private mAberto As Boolean
        Private mFields As Fields

        Friend Sub Carrega(ByVal oLeitor As MySqlDataReader)
            Dim sNomes(oLeitor.FieldCount - 1) As String
            For i As Integer = 0 To oLeitor.FieldCount - 1
                sNomes(i) = oLeitor.GetName(i)
                If Not mNomes.ContainsKey(sNomes(i)) Then mNomes.Add(sNomes(i), i)
            Next
            While oLeitor.Read()
                Dim vLinha(oLeitor.FieldCount - 1) As Object
                oLeitor.GetValues(vLinha)
                mLinhas.Add(vLinha)
            End While
            mFields = New Fields(Me, sNomes)
            mPos = 0
            mAberto = True
        End Sub

        Friend Function Indice(ByVal Index As Object) As Integer
            Dim i As Integer
            If TypeOf Index Is String Then
                If Not mNomes.TryGetValue(CStr(Index), i) Then i = -1
            Else
                i = CInt(Index)
            End If
            If i < 0 OrElse i >= mFields.Count Then Throw New IndexOutOfRangeException("O campo '" & CStr(Index) & "' não existe no conjunto de registros.")
            Return i
        End Function

        Friend Function Valor(ByVal i As Integer) As Object
            If EOF Then Throw New InvalidOperationException("Não há registro corrente (BOF ou EOF).")
            Return mLinhas(mPos)(i)
        End Function

        Private Sub VerificaAberto()
            If Not mAberto Then Throw New InvalidOperationException("O conjunto de registros está fechado.")
        End Sub

        ' rs!campo and rs("campo") give the value of the field in the current row.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                Return Fields(Index).Value
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                VerificaAberto()
                Return mFields
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                VerificaAberto()
                Return mPos >= mLinhas.Count
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("Não há registro corrente (BOF ou EOF).")
            mPos += 1
        End Sub

        ' 0 closed, 1 open (adStateClosed, adStateOpen).
        Public ReadOnly Property State As Integer
            Get
                Return If(mAberto, 1, 0)
            End Get
        End Property

        ' The status of the current record: 8 (adRecUnmodified) while open, 0 once closed.
        Public ReadOnly Property Status As Integer
            Get
                Return If(mAberto, 8, 0)
            End Get
        End Property

        Public Sub Close()
            VerificaAberto()
            mAberto = False
            mLinhas.Clear()
        End Sub
    End Class

    Public Class Fields
        Private mRs As Recordset
        Private mItens() As Field

        Friend Sub New(ByVal oRs As Recordset, ByVal sNomes() As String)
            mRs = oRs
            ReDim mItens(sNomes.Length - 1)
            For i As Integer = 0 To sNomes.Length - 1
                mItens(i) = New Field(oRs, i, sNomes(i))
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItens.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Return mItens(mRs.Indice(Index))
            End Get
        End Property
    End Class

    Public Class Field
        Private mRs As Recordset
        Private mIndice As Integer

        Friend Sub New(ByVal oRs As Recordset, ByVal iIndice As Integer, ByVal sNome As String)
            mRs = oRs
            mIndice = iIndice
            Name = sNome
        End Sub

        Public ReadOnly Property Name As String

        Public ReadOnly Property Value As Object
            Get
                Return mRs.Valor(mIndice)
            End Get
        End Property
    End Class

    Public Class Parameter
        Friend Type As DataTypeEnum
        Friend Value As Object
    End Class

    Public Class Parameters
        Friend Itens As New List(Of Parameter)

        Public Sub Append(ByVal Object_ As Parameter)
            Itens.Add(Object_)
        End Sub
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(Optional ByVal Name As String = "", Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarChar, Optional ByVal Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
            ' Name, Direction and Size are dropped in this stub, so they cannot be read back; an
            ' ADO Parameter keeps them as properties.
            Return New Parameter With {.Type = Type, .Value = Value}
        End Function

        ' The parameters are bound in order to the ? markers of CommandText, whatever their names.
        Public Function Execute() As Recordset
            ' CommandType is not looked at here, so every command runs as SQL text, unlike ADO,
            ' where adCmdStoredProc or adCmdTable change how CommandText is run.
            Using oCmd As New MySqlCommand(CommandText)
                For Each oPrm As Parameter In Parameters.Itens
                    Dim vValor As Object = If(oPrm.Value Is Nothing, DBNull.Value, oPrm.Value)
                    If oPrm.Type = DataTypeEnum.adVarChar AndAlso Not IsDBNull(vValor) Then vValor = CStr(vValor)
                    If oPrm.Type = DataTypeEnum.adSmallInt AndAlso Not IsDBNull(vValor) Then vValor = CShort(vValor)
                    oCmd.Parameters.Add(New MySqlParameter() With {.Value = vValor})
                Next
                Return ActiveConnection.Executa(oCmd, Nothing)
            End Using
        End Function
    End Class

End Namespace
