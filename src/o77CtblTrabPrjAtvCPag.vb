''' <summary>
''' One work line of the accounts-payable integration in CONTABIL_TRAB_PROJ_ATIV_CPAG. The lines
''' of one run share the company, DataGeracao and HoraGeracao, which phase 2 of the generation
''' reads back. The other columns are those of oContabilTrab.
''' </summary>
Friend Class o77CtblTrabPrjAtvCPag
    Inherits oContabilTrab

    Private mcttDataGeracao As Date
    Private mcttHoraGeracao As String = ""
    Private mcttDataHora As String = ""
    Private mcttDataPagto As Object
    Private mcttCodPatrAfetado As String = ""

    Public Property DataGeracao() As Date
        Get
            DataGeracao = mcttDataGeracao
        End Get
        Set(ByVal Value As Date)
            mcttDataGeracao = Value
        End Set
    End Property

    Public Property HoraGeracao() As String
        Get
            HoraGeracao = mcttHoraGeracao
        End Get
        Set(ByVal Value As String)
            mcttHoraGeracao = Value
        End Set
    End Property

    Public Property DataHora() As String
        Get
            DataHora = mcttDataHora
        End Get
        Set(ByVal Value As String)
            mcttDataHora = Value
        End Set
    End Property

    Public Property DataPagto() As Object
        Get
            DataPagto = mcttDataPagto
        End Get
        Set(ByVal Value As Object)
            mcttDataPagto = Value
        End Set
    End Property

    Public Property CodPatrAfetado() As String
        Get
            CodPatrAfetado = mcttCodPatrAfetado
        End Get
        Set(ByVal Value As String)
            mcttCodPatrAfetado = Value
        End Set
    End Property

    ''' <summary>
    ''' True when the company already has lines with this DataGeracao and HoraGeracao.
    ''' </summary>
    Public Function VerifChavePrinc() As Boolean
        Dim rsTemp As ADODB.Recordset

        rsTemp = fComando("SELECT cttCodEmpresa FROM CONTABIL_TRAB_PROJ_ATIV_CPAG" & _
                          " WHERE cttCodEmpresa = ? AND cttDataGeracao = ? AND cttHoraGeracao = ?", _
                          CodEmpresa, mcttDataGeracao, mcttHoraGeracao).Execute()
        VerifChavePrinc = Not rsTemp.EOF
        rsTemp.Close()
    End Function

    ''' <summary>
    ''' Writes the current line at once; pModo 9 has no batch to send and writes nothing.
    ''' </summary>
    Public Shadows Sub SalvaProjAtiv(ByVal pModo As Short)

        On Error GoTo L2

        If pModo = 9 Then Exit Sub

        fComando("INSERT INTO CONTABIL_TRAB_PROJ_ATIV_CPAG (cttCodEmpresa, cttNroFilial, cttCodCentroCusto," & _
                 " cttCodLotacao, cttCodProjeto, cttCodAtividade, cttCodPessoa, cttCodGrupo, cttCodSubGrupo," & _
                 " cttCodContaEstrutMestra, cttValor, cttTipoSalar, cttCodReceb, cttTipoPessoa, cttCodMaoObra," & _
                 " cttRefer, cttCodTime, cttCodPatrAfetado, cttDataGeracao, cttHoraGeracao, cttDataHora, cttDataPagto)" & _
                 " VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", _
                 CodEmpresa, NroFilial, CodCentroCusto, CodLotacao, CodProjeto, CodAtividade, CodPessoa, _
                 CodGrupo, CodSubGrupo, CodContaEstrutMestra, Valor, TipoSalar, CodReceb, TipoPessoa, _
                 CodMaoObra, Refer, CodTime, mcttCodPatrAfetado, mcttDataGeracao, mcttHoraGeracao, _
                 mcttDataHora, CDate(mcttDataPagto)).Execute()
        Exit Sub

L2:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
    End Sub

    ''' <summary>
    ''' A command on BD with one parameter per value, in the order of the '?' markers.
    ''' </summary>
    Private Function fComando(ByVal pSql As String, ByVal ParamArray pValores() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command

        cmd.ActiveConnection = BD
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmd.CommandText = pSql
        ' Dates go as yyyy-mm-dd and numbers with a decimal point, whatever the culture.
        For Each vValor As Object In pValores
            If TypeOf vValor Is Date Then
                vValor = Format(vValor, "yyyy-MM-dd")
            ElseIf Not TypeOf vValor Is String Then
                vValor = Trim(Str(vValor))
            End If
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(vValor)), vValor))
        Next
        fComando = cmd
    End Function

End Class
