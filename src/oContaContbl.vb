' Maps one row of CONTA_CONTABIL onto private fields exposed as properties, and reads, inserts,
' updates and deletes those rows. The caller sets BD, fills the key properties and should call
' SetExisteCodTipoLancamento so the two optional columns are read and written. MontaSet or
' MontaSetEspecial opens a recordset kept in mvarDset and copies its first row into the fields
' through sMoveDados; LeProximo then advances and copies each following row. Each public operation
' reports through Retorno: 0 for success, 1 for no row, 2 for an error, and 15 or 45 from Salva's
' existence checks. Every statement runs through fExecuta with positional ? parameters.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports VBLibrary.VB6Methods
''' <summary>
''' Disposing closes only the recordset held in mvarDset; the connection given through BD stays open
''' and belongs to the caller.
''' </summary>
Class oContaContbl
    Implements IDisposable

    'Banco de dados
    Private mvarCn As ADODB.Connection = Nothing
    'Dataset com o retorno de uma consulta
    Private mvarDset As ADODB.Recordset = Nothing
    'Indica o código de retorno da operação.
    Private mvarRetorno As Short
    'Indica que deve ser montado um recordset com o total de ocorrências
    'conforme o critério informado ou não
    Private mvarTotalSet As Boolean
    'Indica o tipo de banco de dados
    Private mvarTipoBanco As Short

    'Propriedades públicas
    Private mccoCodEmpresa As String = ""
    Private mccoCodPlanoContas As String = ""
    Private mccoCodContaEstrutMestra As String = ""
    Private mccoCaracOrgEmpresa As String = ""
    ''' <summary>
    ''' Declared as Short, so fExecuta binds it as a smallint parameter, not as text.
    ''' </summary>
    Private mccoCaracOrgFilial As Short
    Private mccoCaracOrgCentroCusto As String = ""
    Private mccoCaracFuncTipoSalar As String = ""
    Private mccoCaracFuncCodReceb As String = ""
    Private mccoCaracFuncTipoPessoa As String = ""
    Private mccoCaracFuncCodMaoObra As String = ""
    Private mccoCodContaEstrutDetalhe As String = ""
    Private mccoCodContabilExportado As String = ""
    ''' <summary>
    ''' Short as well, so it is bound as smallint; the other Short field, CodComplHistorico, is
    ''' handled the same way.
    ''' </summary>
    Private mccoCodHistorico As Short
    Private mccoCodComplHistorico As Short
    Private mccoReserva As String = ""
    Private mccoCodContabilManad As String = ""
    Private mccoCodTerceiro As String = ""
    Private mccoCodTipoLancamento As String = ""
    ''' <summary>
    ''' Stays False until SetExisteCodTipoLancamento runs. While False, ccoTerceiro and
    ''' ccoTipoLancamento are never read by sMoveDados or written by Salva.
    ''' </summary>
    Private ExisteColunaCodTipoLancamento As Boolean = False


    Public Property CodEmpresa() As String
        Get
            CodEmpresa = mccoCodEmpresa
        End Get
        Set(ByVal Value As String)
            mccoCodEmpresa = Value
        End Set
    End Property

    Public Property CodPlanoContas() As String
        Get
            CodPlanoContas = mccoCodPlanoContas
        End Get
        Set(ByVal Value As String)
            mccoCodPlanoContas = Value
        End Set
    End Property

    Public Property CodContaEstrutMestra() As String
        Get
            CodContaEstrutMestra = mccoCodContaEstrutMestra
        End Get
        Set(ByVal Value As String)
            mccoCodContaEstrutMestra = Value
        End Set
    End Property

    Public Property CaracOrgEmpresa() As String
        Get
            CaracOrgEmpresa = mccoCaracOrgEmpresa
        End Get
        Set(ByVal Value As String)
            mccoCaracOrgEmpresa = Value
        End Set
    End Property

    Public Property CaracOrgFilial() As Short
        Get
            CaracOrgFilial = mccoCaracOrgFilial
        End Get
        Set(ByVal Value As Short)
            mccoCaracOrgFilial = Value
        End Set
    End Property

    Public Property CaracOrgCentroCusto() As String
        Get
            CaracOrgCentroCusto = mccoCaracOrgCentroCusto
        End Get
        Set(ByVal Value As String)
            mccoCaracOrgCentroCusto = Value
        End Set
    End Property

    Public Property CaracFuncTipoSalar() As String
        Get
            CaracFuncTipoSalar = mccoCaracFuncTipoSalar
        End Get
        Set(ByVal Value As String)
            mccoCaracFuncTipoSalar = Value
        End Set
    End Property

    Public Property CaracFuncCodReceb() As String
        Get
            CaracFuncCodReceb = mccoCaracFuncCodReceb
        End Get
        Set(ByVal Value As String)
            mccoCaracFuncCodReceb = Value
        End Set
    End Property

    Public Property CaracFuncTipoPessoa() As String
        Get
            CaracFuncTipoPessoa = mccoCaracFuncTipoPessoa
        End Get
        Set(ByVal Value As String)
            mccoCaracFuncTipoPessoa = Value
        End Set
    End Property

    Public Property CaracFuncCodMaoObra() As String
        Get
            CaracFuncCodMaoObra = mccoCaracFuncCodMaoObra
        End Get
        Set(ByVal Value As String)
            mccoCaracFuncCodMaoObra = Value
        End Set
    End Property

    Public Property CodContaEstrutDetalhe() As String
        Get
            CodContaEstrutDetalhe = mccoCodContaEstrutDetalhe
        End Get
        Set(ByVal Value As String)
            mccoCodContaEstrutDetalhe = Value
        End Set
    End Property

    Public Property CodContabilExportado() As String
        Get
            CodContabilExportado = mccoCodContabilExportado
        End Get
        Set(ByVal Value As String)
            mccoCodContabilExportado = Value
        End Set
    End Property

    Public Property CodHistorico() As Short
        Get
            CodHistorico = mccoCodHistorico
        End Get
        Set(ByVal Value As Short)
            mccoCodHistorico = Value
        End Set
    End Property

    Public Property CodComplHistorico() As Short
        Get
            CodComplHistorico = mccoCodComplHistorico
        End Get
        Set(ByVal Value As Short)
            mccoCodComplHistorico = Value
        End Set
    End Property

    Public Property Reserva() As String
        Get
            Reserva = mccoReserva
        End Get
        Set(ByVal Value As String)
            mccoReserva = Value
        End Set
    End Property

    Public Property CodContabilManad() As String
        Get
            CodContabilManad = mccoCodContabilManad
        End Get
        Set(ByVal Value As String)
            mccoCodContabilManad = Value
        End Set
    End Property

    Public Property CodTerceiro() As String
        Get
            CodTerceiro = mccoCodTerceiro
        End Get
        Set(ByVal Value As String)
            mccoCodTerceiro = Value
        End Set
    End Property

    Public Property CodTipoLancamento() As String
        Get
            CodTipoLancamento = mccoCodTipoLancamento
        End Get
        Set(ByVal Value As String)
            ' Stored upper-cased, so a value of "d" is saved and compared as "D".
            mccoCodTipoLancamento = Value.ToUpper
        End Set
    End Property

    Public Property BD() As ADODB.Connection
        'Seta os tipos de variáveis às propriedades
        Get
            BD = mvarCn
        End Get
        Set(ByVal Value As ADODB.Connection)
            mvarCn = Value
            ' Assigning the connection also turns TotalSet on. To get MontaSet's single-detail
            ' lookup, TotalSet = False must be set after BD, not before it.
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
        'Tipo de Banco de Dados
        Set(ByVal Value As Short)
            mvarTipoBanco = Value
        End Set
    End Property

    ''' <summary>
    ''' Two filters share the first three keys. With TotalSet False it matches one exact detail
    ''' code. With TotalSet True it returns every detail under the master whose ccoCaracOrgEmpresa
    ''' is '000' or equals CaracOrgEmpresa; for "005", rows with "000" and "005" both come back.
    ''' Rows are ordered by detail code, so LeProximo walks them in that order.
    ''' </summary>
    Public Sub MontaSet()
        Dim sSQL As String = ""
        Dim sUltimo As String = ""
        If mvarCn Is Nothing Then
            MsgBox6("oCtaContbl:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
            mvarRetorno = 2
        Else
            On Error GoTo Trata_Erro
            ' Only one recordset is held at a time, so the previous one is closed before it is
            ' replaced.
            If Not mvarDset Is Nothing Then mvarDset.Close()
            mvarDset = Nothing
            sSQL = "SELECT * FROM CONTA_CONTABIL "
            sSQL = sSQL & " WHERE ccoCodEmpresa = ?"
            sSQL = sSQL & " AND ccoCodPlanoContas = ?"
            sSQL = sSQL & " AND ccoCodContaEstrutMestra = ?"
            If Not mvarTotalSet Then
                sSQL = sSQL & " AND ccoCodContaEstrutDetalhe = ?"
                sUltimo = mccoCodContaEstrutDetalhe
            Else
                sSQL = sSQL & " AND (ccoCaracOrgEmpresa = '000' OR ccoCaracOrgEmpresa = ?)"
                sUltimo = mccoCaracOrgEmpresa
            End If
            sSQL = sSQL & " ORDER BY ccoCodContaEstrutDetalhe ASC"
            ' sUltimo fills the fourth ?, taking the detail code or the organisation code
            ' depending on the branch chosen above.
            mvarDset = fExecuta(sSQL, mccoCodEmpresa, mccoCodPlanoContas, mccoCodContaEstrutMestra, sUltimo)
            ' EOF straight after opening means nothing matched; the fields then keep whatever
            ' values they had before the call.
            If mvarDset.EOF Then
                mvarRetorno = 1
            Else
                Call sMoveDados()
            End If
            ' Leaves before the label so a successful run does not fall into the error handler.
            Exit Sub
Trata_Erro:
            Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
            mvarRetorno = 2
        End If
    End Sub

    ''' <summary>
    ''' Same query as MontaSet's TotalSet branch but without the organisation filter, so every
    ''' detail row under the master is returned in detail-code order. Its messages still name
    ''' MontaSet.
    ''' </summary>
    Public Sub MontaSetEspecial()
        Dim sSQL As String = ""
        If mvarCn Is Nothing Then
            MsgBox6("oCtaContbl:Banco de Dados não informado!", MsgBoxStyle.Critical, "Método: MontaSet")
            mvarRetorno = 2
        Else
            On Error GoTo Trata_Erro
            If Not mvarDset Is Nothing Then mvarDset.Close()
            mvarDset = Nothing
            sSQL = "SELECT * FROM CONTA_CONTABIL "
            sSQL = sSQL & " WHERE ccoCodEmpresa = ?"
            sSQL = sSQL & " AND ccoCodPlanoContas = ?"
            sSQL = sSQL & " AND ccoCodContaEstrutMestra = ?"
            sSQL = sSQL & " ORDER BY ccoCodContaEstrutDetalhe ASC"
            mvarDset = fExecuta(sSQL, mccoCodEmpresa, mccoCodPlanoContas, mccoCodContaEstrutMestra)
            If mvarDset.EOF Then
                mvarRetorno = 1
            Else
                Call sMoveDados()
            End If
            Exit Sub
Trata_Erro:
            Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MontaSet")
            mvarRetorno = 2
        End If
    End Sub

    ''' <summary>
    ''' pModo 1 inserts; any other value updates. Two lookups decide the outcome. First, the ten
    ''' classification columns are matched exactly. If there is no exact match, a second lookup
    ''' checks whether the detail code is already used under the same master.
    ''' </summary>
    Public Sub Salva(pModo As Short)
        Dim sSQL As String = ""
        Dim RdsAux As ADODB.Recordset
        Dim IncluiRegistro As Short

        On Error GoTo Trata_Erro

        Dim existe As Boolean = False
        Dim soDetalhe As Boolean = False
        Dim valores As New List(Of Object)

        sSQL = "SELECT * FROM CONTA_CONTABIL"
        sSQL = sSQL & " WHERE ccoCodEmpresa = ?"
        sSQL = sSQL & " AND ccoCodPlanoContas = ?"
        sSQL = sSQL & " AND ccoCodContaEstrutMestra = ?"
        sSQL = sSQL & " AND ccoCaracOrgEmpresa = ?"
        sSQL = sSQL & " AND ccoCaracOrgFilial = ?"
        sSQL = sSQL & " AND ccoCaracOrgCentroCusto = ?"
        sSQL = sSQL & " AND ccoCaracFuncTipoSalar = ?"
        sSQL = sSQL & " AND ccoCaracFuncCodReceb = ?"
        sSQL = sSQL & " AND ccoCaracFuncTipoPessoa = ?"
        sSQL = sSQL & " AND ccoCaracFuncCodMaoObra = ?"

        ' The ten values fill the ? placeholders in the order they are listed; mccoCaracOrgFilial
        ' is Short, so it goes as smallint.
        RdsAux = fExecuta(sSQL, mccoCodEmpresa, mccoCodPlanoContas, mccoCodContaEstrutMestra, mccoCaracOrgEmpresa, _
                          mccoCaracOrgFilial, mccoCaracOrgCentroCusto, mccoCaracFuncTipoSalar, mccoCaracFuncCodReceb, _
                          mccoCaracFuncTipoPessoa, mccoCaracFuncCodMaoObra)
        If RdsAux.EOF Then
            ' Verifica se existe outra classificação com a mesma conta
            sSQL = "SELECT * FROM CONTA_CONTABIL"
            sSQL = sSQL & " WHERE ccoCodEmpresa = ?"
            sSQL = sSQL & " AND ccoCodPlanoContas = ?"
            sSQL = sSQL & " AND ccoCodContaEstrutMestra = ?"
            sSQL = sSQL & " AND ccoCodContaEstrutDetalhe = ?"
            ' The first lookup's recordset is closed before the variable is reused for the second
            ' query.
            RdsAux.Close()
            RdsAux = Nothing
            RdsAux = fExecuta(sSQL, mccoCodEmpresa, mccoCodPlanoContas, mccoCodContaEstrutMestra, mccoCodContaEstrutDetalhe)
            If Not RdsAux.EOF Then
                existe = True
                soDetalhe = True
            End If
        Else
            existe = True
        End If


        ' Outcomes: no row found and pModo 1 inserts; no row found in another mode gives 45; any
        ' match with pModo 1 gives 15; a detail found only under another classification gives 45
        ' when pModo is not 1; an exact match when pModo is not 1 updates.
        If Not existe Then
            If pModo = 1 Then
                IncluiRegistro = 1
            Else : mvarRetorno = 45
                GoTo Trata_Exit
            End If
        Else
            If pModo = 1 Then
                mvarRetorno = 15
                GoTo Trata_Exit
            ElseIf soDetalhe Then
                mvarRetorno = 45
                GoTo Trata_Exit
            Else : IncluiRegistro = 0
            End If
        End If


        If IncluiRegistro = 1 Then
            sSQL = "INSERT INTO CONTA_CONTABIL("
            sSQL = sSQL & " ccoCodEmpresa,"
            sSQL = sSQL & " ccoCodPlanoContas,"
            sSQL = sSQL & " ccoCodContaEstrutMestra,"
            sSQL = sSQL & " ccoCaracOrgEmpresa,"
            sSQL = sSQL & " ccoCaracOrgFilial,"
            sSQL = sSQL & " ccoCaracOrgCentroCusto,"
            sSQL = sSQL & " ccoCaracFuncTipoSalar,"
            sSQL = sSQL & " ccoCaracFuncCodReceb,"
            sSQL = sSQL & " ccoCaracFuncTipoPessoa,"
            sSQL = sSQL & " ccoCaracFuncCodMaoObra,"
            sSQL = sSQL & " ccoCodContaEstrutDetalhe,"
            sSQL = sSQL & " ccoCodContabilExportado,"
            sSQL = sSQL & " ccoCodHistorico,"
            sSQL = sSQL & " ccoCodComplHistorico,"
            sSQL = sSQL & " ccoReserva,"
            sSQL = sSQL & " ccoCodContabilManad"
            ' The column list, the placeholders and valores must grow together. The 16 base
            ' columns match the 16 placeholders below and the 16 values added, and the two
            ' optional ones are added in each place under the same flag.
            If ExisteColunaCodTipoLancamento Then
                sSQL = sSQL & ", ccoTerceiro"
                sSQL = sSQL & ", ccoTipoLancamento"
            End If
            sSQL = sSQL & ") VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?"
            valores.Add(mccoCodEmpresa)
            valores.Add(mccoCodPlanoContas)
            valores.Add(mccoCodContaEstrutMestra)
            valores.Add(mccoCaracOrgEmpresa)
            valores.Add(mccoCaracOrgFilial)
            valores.Add(mccoCaracOrgCentroCusto)
            valores.Add(mccoCaracFuncTipoSalar)
            valores.Add(mccoCaracFuncCodReceb)
            valores.Add(mccoCaracFuncTipoPessoa)
            valores.Add(mccoCaracFuncCodMaoObra)
            valores.Add(mccoCodContaEstrutDetalhe)
            valores.Add(mccoCodContabilExportado)
            valores.Add(mccoCodHistorico)
            valores.Add(mccoCodComplHistorico)
            valores.Add(mccoReserva)
            valores.Add(mccoCodContabilManad)
            If ExisteColunaCodTipoLancamento Then
                sSQL = sSQL & ", ?, ?"
                valores.Add(mccoCodTerceiro)
                valores.Add(mccoCodTipoLancamento)
            End If
            sSQL = sSQL & ")"
        Else
            ' Only the non-key columns change, including the detail code, while the ten
            ' classification columns locate the row. The SET values are added before the WHERE
            ' values, matching the placeholder order.
            sSQL = "UPDATE CONTA_CONTABIL SET "
            sSQL = sSQL & "ccoCodContaEstrutDetalhe = ?,"
            sSQL = sSQL & "ccoCodContabilExportado = ?,"
            sSQL = sSQL & "ccoCodHistorico = ?,"
            sSQL = sSQL & "ccoCodComplHistorico = ?,"
            sSQL = sSQL & "ccoReserva = ?,"
            sSQL = sSQL & "ccoCodContabilManad = ?"
            valores.Add(mccoCodContaEstrutDetalhe)
            valores.Add(mccoCodContabilExportado)
            valores.Add(mccoCodHistorico)
            valores.Add(mccoCodComplHistorico)
            valores.Add(mccoReserva)
            valores.Add(mccoCodContabilManad)
            If ExisteColunaCodTipoLancamento Then
                sSQL = sSQL & ",ccoTerceiro = ?"
                sSQL = sSQL & ",ccoTipoLancamento = ?"
                valores.Add(mccoCodTerceiro)
                valores.Add(mccoCodTipoLancamento)
            End If
            sSQL = sSQL & " WHERE "
            sSQL = sSQL & " ccoCodEmpresa = ?"
            sSQL = sSQL & " AND ccoCodPlanoContas = ?"
            sSQL = sSQL & " AND ccoCodContaEstrutMestra = ?"
            sSQL = sSQL & " AND ccoCaracOrgEmpresa = ?"
            sSQL = sSQL & " AND ccoCaracOrgFilial = ?"
            sSQL = sSQL & " AND ccoCaracOrgCentroCusto = ?"
            sSQL = sSQL & " AND ccoCaracFuncTipoSalar = ?"
            sSQL = sSQL & " AND ccoCaracFuncCodReceb = ?"
            sSQL = sSQL & " AND ccoCaracFuncTipoPessoa = ?"
            sSQL = sSQL & " AND ccoCaracFuncCodMaoObra = ?"
            valores.Add(mccoCodEmpresa)
            valores.Add(mccoCodPlanoContas)
            valores.Add(mccoCodContaEstrutMestra)
            valores.Add(mccoCaracOrgEmpresa)
            valores.Add(mccoCaracOrgFilial)
            valores.Add(mccoCaracOrgCentroCusto)
            valores.Add(mccoCaracFuncTipoSalar)
            valores.Add(mccoCaracFuncCodReceb)
            valores.Add(mccoCaracFuncTipoPessoa)
            valores.Add(mccoCaracFuncCodMaoObra)
        End If

        ' The recordset returned for an INSERT or UPDATE is not used.
        fExecuta(sSQL, valores.ToArray())
        mvarRetorno = 0
' Reached after success, after the early GoTo jumps and through Resume from the handler, so the
' lookup recordset is closed on each of these paths.
Trata_Exit:
        If Not RdsAux Is Nothing Then RdsAux.Close()
        RdsAux = Nothing
        Exit Sub

Trata_Erro:
        Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        Resume Trata_Exit
    End Sub

    ''' <summary>
    ''' Copies the current row of mvarDset into the fields. A NULL text column becomes "" and a NULL
    ''' Short column becomes 0. Retorno is 0 after a copy and 1 at end of data.
    ''' </summary>
    Private Sub sMoveDados()
        On Error GoTo Trata_Erro
        If mvarDset Is Nothing Then
            mvarRetorno = 1
        Else
            If mvarDset.EOF Then
                mvarRetorno = 1
                Exit Sub
            End If

            If IsDBNull(mvarDset.Fields("ccoCodEmpresa").Value) Then
                mccoCodEmpresa = ""
            Else
                mccoCodEmpresa = mvarDset.Fields("ccoCodEmpresa").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCodPlanoContas").Value) Then
                mccoCodPlanoContas = ""
            Else
                mccoCodPlanoContas = mvarDset.Fields("ccoCodPlanoContas").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCodContaEstrutMestra").Value) Then
                mccoCodContaEstrutMestra = ""
            Else
                mccoCodContaEstrutMestra = mvarDset.Fields("ccoCodContaEstrutMestra").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCaracOrgEmpresa").Value) Then
                mccoCaracOrgEmpresa = ""
            Else
                mccoCaracOrgEmpresa = mvarDset.Fields("ccoCaracOrgEmpresa").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCaracOrgFilial").Value) Then
                mccoCaracOrgFilial = 0
            Else
                ' With Option Strict Off this converts the field value implicitly; a value outside
                ' the Short range raises an error, which the handler turns into Retorno 2.
                mccoCaracOrgFilial = mvarDset.Fields("ccoCaracOrgFilial").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCaracOrgCentroCusto").Value) Then
                mccoCaracOrgCentroCusto = ""
            Else
                mccoCaracOrgCentroCusto = mvarDset.Fields("ccoCaracOrgCentroCusto").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCaracFuncTipoSalar").Value) Then
                mccoCaracFuncTipoSalar = ""
            Else
                mccoCaracFuncTipoSalar = mvarDset.Fields("ccoCaracFuncTipoSalar").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCaracFuncCodReceb").Value) Then
                mccoCaracFuncCodReceb = ""
            Else
                mccoCaracFuncCodReceb = mvarDset.Fields("ccoCaracFuncCodReceb").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCaracFuncTipoPessoa").Value) Then
                mccoCaracFuncTipoPessoa = ""
            Else
                mccoCaracFuncTipoPessoa = mvarDset.Fields("ccoCaracFuncTipoPessoa").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCaracFuncCodMaoObra").Value) Then
                mccoCaracFuncCodMaoObra = ""
            Else
                mccoCaracFuncCodMaoObra = mvarDset.Fields("ccoCaracFuncCodMaoObra").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCodContaEstrutDetalhe").Value) Then
                mccoCodContaEstrutDetalhe = ""
            Else
                mccoCodContaEstrutDetalhe = mvarDset.Fields("ccoCodContaEstrutDetalhe").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCodContabilExportado").Value) Then
                mccoCodContabilExportado = ""
            Else
                mccoCodContabilExportado = mvarDset.Fields("ccoCodContabilExportado").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCodHistorico").Value) Then
                mccoCodHistorico = 0
            Else
                mccoCodHistorico = mvarDset.Fields("ccoCodHistorico").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCodComplHistorico").Value) Then
                mccoCodComplHistorico = 0
            Else
                mccoCodComplHistorico = mvarDset.Fields("ccoCodComplHistorico").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoReserva").Value) Then
                mccoReserva = ""
            Else
                mccoReserva = mvarDset.Fields("ccoReserva").Value
            End If
            If IsDBNull(mvarDset.Fields("ccoCodContabilManad").Value) Then
                mccoCodContabilManad = ""
            Else
                mccoCodContabilManad = mvarDset.Fields("ccoCodContabilManad").Value
            End If

            ' Cleared first so values from an earlier row, or set by the caller, do not remain
            ' when the optional columns are not read.
            mccoCodTerceiro = ""
            mccoCodTipoLancamento = ""

            ' The two columns are requested only when the probe found them; otherwise looking up a
            ' field that is not in the recordset would fail.
            If ExisteColunaCodTipoLancamento Then
                If IsDBNull(mvarDset.Fields("ccoTerceiro").Value) Then
                    mccoCodTerceiro = ""
                Else
                    mccoCodTerceiro = mvarDset.Fields("ccoTerceiro").Value
                End If
                If IsDBNull(mvarDset.Fields("ccoTipoLancamento").Value) Then
                    mccoCodTipoLancamento = ""
                Else
                    mccoCodTipoLancamento = mvarDset.Fields("ccoTipoLancamento").Value
                End If
            End If

            mvarRetorno = 0

        End If
        Exit Sub

Trata_Erro:
        Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: MoveDados")
        mvarRetorno = 2
    End Sub

    ''' <summary>
    ''' Matches on master and detail only, so every row with that detail code under the master is
    ''' removed, whatever its organisation or function characteristics. Retorno is 0 even when no
    ''' row matched.
    ''' </summary>
    Public Sub Exclui()
        Dim sSQL As String = ""
        On Error GoTo Trata_Erro
        sSQL = "DELETE FROM CONTA_CONTABIL "
        sSQL = sSQL & " WHERE ccoCodEmpresa = ?"
        sSQL = sSQL & " AND ccoCodPlanoContas = ?"
        sSQL = sSQL & " AND ccoCodContaEstrutMestra = ?"
        sSQL = sSQL & " AND ccoCodContaEstrutDetalhe = ?"


        fExecuta(sSQL, mccoCodEmpresa, mccoCodPlanoContas, mccoCodContaEstrutMestra, mccoCodContaEstrutDetalhe)
        mvarRetorno = 0
        Exit Sub

Trata_Erro:
        Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2
    End Sub

    Private Sub Class_Initialize_VB6()
    End Sub

    Private Sub Class_Terminate_VB6()
        ' Errors during cleanup are ignored so the reference is still released.
        On Error Resume Next
        If Not mvarDset Is Nothing Then mvarDset.Close()
        mvarDset = Nothing
    End Sub

    ''' <summary>
    ''' After MontaSet or MontaSetEspecial, a caller loops while Retorno is 0, reading the
    ''' properties and then calling this. Retorno becomes 1 once the rows run out or no recordset is
    ''' open.
    ''' </summary>
    Public Sub LeProximo()
        On Error Resume Next

        If mvarDset Is Nothing Then
            mvarRetorno = 1
            Exit Sub
        End If
        mvarDset.MoveNext()
        If mvarDset.EOF Then
            mvarRetorno = 1
            Exit Sub
        End If
        Call sMoveDados()
    End Sub

    ''' <summary>
    ''' Checks for the column by selecting it: if the query runs the result is True, and any error,
    ''' such as an unknown column, gives False. With no connection set, the function returns its
    ''' default of False.
    ''' </summary>
    Private Function CR_fExisteColunaTabela(pTabela As String, pColuna As String) As Boolean
        Dim mRDSaux As ADODB.Recordset
        On Error GoTo Trata_Erro
        If Not mvarCn Is Nothing Then
            Dim sSQL As String
            ' Table and column names are joined into the SQL text because they cannot be passed as
            ' parameters; the one caller here passes constants.
            sSQL = "SELECT " & pColuna & " FROM " & pTabela
            mRDSaux = mvarCn.Execute(sSQL)
            CR_fExisteColunaTabela = True
        End If
Trata_Exit:
        If Not mRDSaux Is Nothing Then mRDSaux.Close()
        mRDSaux = Nothing
        Exit Function
Trata_Erro:
        CR_fExisteColunaTabela = False
        Resume Trata_Exit
    End Function

    ''' <summary>
    ''' Needs BD set first; before that the probe returns False and the optional columns stay off.
    ''' </summary>
    Public Sub SetExisteCodTipoLancamento()
        ExisteColunaCodTipoLancamento = CR_fExisteColunaTabela("CONTA_CONTABIL", "ccoTipoLancamento")
    End Sub

    ''' <summary>
    ''' Runs any SQL statement, turning each value, in order, into a positional input parameter for
    ''' the ? placeholders. Short values are sent as smallint and everything else as varchar, so an
    ''' Integer, for example, would be sent as text. The recordset from Execute is returned for
    ''' SELECTs and ignored by callers for other statements.
    ''' </summary>
    Private Function fExecuta(ByVal pSQL As String, ByVal ParamArray pValores() As Object) As ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = mvarCn
        cmd.CommandText = pSQL
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        For Each valor As Object In pValores
            If TypeOf valor Is Short Then
                cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, 0, valor))
            Else
                ' Nothing is sent as an empty string, not as NULL.
                Dim texto As String = If(valor Is Nothing, "", CStr(valor))
                ' The parameter size is the text length with a minimum of 1, because a
                ' variable-length parameter needs a size above zero: "ABC" gets size 3 and "" gets
                ' size 1 with an empty value.
                cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, texto.Length), texto))
            End If
        Next
        fExecuta = cmd.Execute()
    End Function

#Region " IDisposable Support "
    ''' <summary>
    ''' The initialisation routine is empty, so a new instance starts with all fields at their
    ''' declared defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_VB6()
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The disposing flag is not checked; both paths only close the held recordset.
        Class_Terminate_VB6()
    End Sub

    ' Put cleanup code in Dispose(disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
