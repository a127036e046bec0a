' Saves one accounting entry, held in this object's properties, into LCTO_CONTABIL_PROJ_ATIV_CPAG
' (Salva, Exclui) or LCTO_CONTABIL_PROJ_ATIV (SalvaProjAtiv, ExcluiProjAtiv), using an ADODB
' connection the caller assigns through BD. A caller sets BD and the key and value properties,
' calls one save or delete method, then reads Retorno: 0 after the statement ran, 2 after an error
' was passed to oErr.CR_TrataErros. Each method builds its SQL by string concatenation from the
' mlct fields, with text either run through fSqlTexto or passed to oLib.CR_fCheckTexto. In save
' mode 0 the method first looks for a stored row with the same key, adds its amount to the new one
' and issues an UPDATE; otherwise it issues an INSERT.
Option Strict Off
Option Explicit On
Class o77LctoCPagar
    Implements System.IDisposable

    Private mvarChaveExiste As Boolean = False
    Private mvarBuscaChave As Boolean = False
    ''' <summary>
    ''' Every save and delete method runs its SQL on this connection. It stays Nothing until BD is
    ''' set, and an Execute on Nothing fails into the method's error handler, so Retorno ends up at
    ''' 2.
    ''' </summary>
    Private mvarCn As ADODB.Connection = Nothing 'local copy
    Private mvarDset As ADODB.Recordset = Nothing 'local copy
    ''' <summary>
    ''' Result of the last Salva, SalvaProjAtiv, Exclui or ExcluiProjAtiv call. Each of them sets it
    ''' to 0 once its statement returns, or to 2 once its error handler has reported a failure.
    ''' </summary>
    Private mvarRetorno As Short 'Retorno da última operação executada)
    Private mvarTotalSet As Boolean 'Variavel de controle de preenchimento do objeto
    Private mvarOrdemSet As Short 'local copy
    Private mvarTipoBanco As Short = -1 'Variavel de controle do Banco
    ''' <summary>
    ''' Concatenated directly in front of every table name in the generated SQL, with nothing
    ''' between them. Any schema value must therefore include its own trailing separator.
    ''' </summary>
    Private mvarBDEsquema As String = ""
    Private mlctCodEmpresa As String = ""
    ''' <summary>
    ''' Written into the SQL unquoted, as a plain number, in both the WHERE clauses and the INSERT
    ''' values.
    ''' </summary>
    Private mlctDataCompet As Integer
    Private mlctCodPlanoContas As String = ""
    Private mlctCodContaEstrutMestra As String = ""
    Private mlctCodContaEstrutDetalhe As String = ""
    Private mlctNatureza As String = ""
    Private mlctCodContabDebito As String = ""
    Private mlctCentroCustoDebito As String = ""
    Private mlctCodContabCredito As String = ""
    Private mlctCentroCustoCredito As String = ""
    ''' <summary>
    ''' In save mode 0, when a matching row exists, this field is overwritten with itself plus the
    ''' stored amount. After the call it holds the new total, not the value the caller assigned.
    ''' </summary>
    Private mlctValorLancamento As Double
    Private mlctDescrHistorico As String = ""
    Private mlctDescrComplHist As String = ""
    ''' <summary>
    ''' Part of the row key only in SalvaProjAtiv. Salva, Exclui and ExcluiProjAtiv never use it.
    ''' </summary>
    Private mlctChvIdentificacao As String = ""
    ''' <summary>
    ''' This field and the ones below it are written only by SalvaProjAtiv. Salva's INSERT and
    ''' UPDATE leave them out.
    ''' </summary>
    Private mlctNroFilial As Short
    Private mlctCodMaoObra As String = ""
    Private mlctClasseFinanceira As String = ""
    Private mlctTime As String = ""
    Private mlctProjeto As String = ""
    Private mlctPatrimonioAfetacao As String = ""
    Private mlctAtividadeProjeto As String = ""

    Public Property CodEmpresa() As String
        Get
            CodEmpresa = mlctCodEmpresa
        End Get
        Set(ByVal Value As String)
            mlctCodEmpresa = Value
        End Set
    End Property

    Public Property DataCompet() As Integer
        Get
            DataCompet = mlctDataCompet
        End Get
        Set(ByVal Value As Integer)
            mlctDataCompet = Value
        End Set
    End Property

    Public Property CodPlanoContas() As String
        Get
            CodPlanoContas = mlctCodPlanoContas
        End Get
        Set(ByVal Value As String)
            mlctCodPlanoContas = Value
        End Set
    End Property

    Public Property CodContaEstrutMestra() As String
        Get
            CodContaEstrutMestra = mlctCodContaEstrutMestra
        End Get
        Set(ByVal Value As String)
            mlctCodContaEstrutMestra = Value
        End Set
    End Property

    Public Property CodContaEstrutDetalhe() As String
        Get
            CodContaEstrutDetalhe = mlctCodContaEstrutDetalhe
        End Get
        Set(ByVal Value As String)
            mlctCodContaEstrutDetalhe = Value
        End Set
    End Property

    Public Property Natureza() As String
        Get
            Natureza = mlctNatureza
        End Get
        Set(ByVal Value As String)
            mlctNatureza = Value
        End Set
    End Property

    Public Property CodContabDebito() As String
        Get
            CodContabDebito = mlctCodContabDebito
        End Get
        Set(ByVal Value As String)
            mlctCodContabDebito = Value
        End Set
    End Property

    Public Property CentroCustoDebito() As String
        Get
            CentroCustoDebito = mlctCentroCustoDebito
        End Get
        Set(ByVal Value As String)
            mlctCentroCustoDebito = Value
        End Set
    End Property

    Public Property CodContabCredito() As String
        Get
            CodContabCredito = mlctCodContabCredito
        End Get
        Set(ByVal Value As String)
            mlctCodContabCredito = Value
        End Set
    End Property

    Public Property CentroCustoCredito() As String
        Get
            CentroCustoCredito = mlctCentroCustoCredito
        End Get
        Set(ByVal Value As String)
            mlctCentroCustoCredito = Value
        End Set
    End Property

    Public Property Time() As String
        Get
            Time = mlctTime
        End Get
        Set(ByVal Value As String)
            mlctTime = Value
        End Set
    End Property

    Public Property Projeto() As String
        Get
            Projeto = mlctProjeto
        End Get
        Set(ByVal Value As String)
            mlctProjeto = Value
        End Set
    End Property

    Public Property PatrimonioAfetacao() As String
        Get
            PatrimonioAfetacao = mlctPatrimonioAfetacao
        End Get
        Set(ByVal Value As String)
            mlctPatrimonioAfetacao = Value
        End Set
    End Property

    Public Property AtividadeProjeto() As String
        Get
            AtividadeProjeto = mlctAtividadeProjeto
        End Get
        Set(ByVal Value As String)
            mlctAtividadeProjeto = Value
        End Set
    End Property

    Public Property ClasseFinanceira() As String
        Get
            ClasseFinanceira = mlctClasseFinanceira
        End Get
        Set(ByVal Value As String)
            mlctClasseFinanceira = Value
        End Set
    End Property

    Public Property CodMaoObra() As String
        Get
            CodMaoObra = mlctCodMaoObra
        End Get
        Set(ByVal Value As String)
            mlctCodMaoObra = Value
        End Set
    End Property

    Public Property NroFilial() As Short
        Get
            NroFilial = mlctNroFilial
        End Get
        Set(ByVal Value As Short)
            mlctNroFilial = Value
        End Set
    End Property

    Public Property ChvIdentificacao() As String
        Get
            ChvIdentificacao = mlctChvIdentificacao
        End Get
        Set(ByVal Value As String)
            mlctChvIdentificacao = Value
        End Set
    End Property

    Public Property ValorLancamento() As Double
        Get
            ValorLancamento = mlctValorLancamento
        End Get
        Set(ByVal Value As Double)
            mlctValorLancamento = Value
        End Set
    End Property

    Public Property DescrHistorico() As String
        Get
            DescrHistorico = mlctDescrHistorico
        End Get
        Set(ByVal Value As String)
            mlctDescrHistorico = Value
        End Set
    End Property

    Public Property DescrComplHist() As String
        Get
            DescrComplHist = mlctDescrComplHist
        End Get
        Set(ByVal Value As String)
            mlctDescrComplHist = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before any save or delete call, because every one of them executes on this
    ''' connection. Assigning it also flags the object as filled through mvarTotalSet.
    ''' </summary>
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

    Public WriteOnly Property OrdemSet() As Short
        Set(ByVal Value As Short)
            mvarOrdemSet = Value
        End Set
    End Property

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal. For example, it's
    ''' becomes it''s, which the database reads back as it's.
    ''' </summary>
    Private Function fSqlTexto(ByVal pTexto As String) As String
        fSqlTexto = Replace(pTexto, "'", "''")
    End Function

    ''' <summary>
    ''' Writes the entry to LCTO_CONTABIL_PROJ_ATIV_CPAG as either an INSERT or an UPDATE. Mode 0
    ''' first looks up a row with the same key and, if one exists, accumulates into it. Any other
    ''' mode inserts without looking.
    ''' </summary>
    Public Sub Salva(ByVal pModo As Short)
        ' pModo = 0-Inclusao com soma  1-Inclusao com acrescimo

        Dim wSQL As String
        Dim wReturn As Short
        Dim wValorLancamento As Double
        Dim wRS As ADODB.Recordset = Nothing

        wSQL = ""
        On Error GoTo Erro_Salva

        ' The lookup key is company, competence date, chart of accounts, master and detail account
        ' structure, and both cost centers. The UPDATE below uses the same columns in its WHERE
        ' clause.
        If pModo = 0 Then
            wSQL = "SELECT * FROM " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV_CPAG"
            wSQL = wSQL & " WHERE "
            wSQL = wSQL & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
            wSQL = wSQL & " AND lctDataCompet = " & mlctDataCompet
            wSQL = wSQL & " AND lctCodPlanoContas ='" & fSqlTexto(mlctCodPlanoContas) & "'"
            wSQL = wSQL & " AND lctCodContaEstrutMestra ='" & fSqlTexto(mlctCodContaEstrutMestra) & "'"
            wSQL = wSQL & " AND lctCodContaEstrutDetalhe ='" & fSqlTexto(mlctCodContaEstrutDetalhe) & "'"
            wSQL = wSQL & " AND lctCentroCustoDebito ='" & fSqlTexto(mlctCentroCustoDebito) & "'"
            wSQL = wSQL & " AND lctCentroCustoCredito ='" & fSqlTexto(mlctCentroCustoCredito) & "'"
            ' wRS stays open until Sai_Salva closes it, and that happens on the error path too.
            wRS = mvarCn.Execute(wSQL, , 0)
            If wRS.EOF Then
                wReturn = 1 'Não existe
            Else
                ' Only the first matching row's amount is read. Example: ValorLancamento is set to
                ' 150 and the stored row holds 100, so the field becomes 250 and the UPDATE below
                ' writes 250.
                wValorLancamento = oLib.CR_fFormataValor(wRS.Fields("lctValorLancamento").Value)
                mlctValorLancamento = mlctValorLancamento + wValorLancamento
                wReturn = 0 'Já existe
            End If
        Else
            ' Any nonzero mode skips the lookup and goes straight to the INSERT, whether or not a
            ' row with this key is already stored.
            wReturn = 1 'Não existe
        End If

        ' wReturn is 1 when no row was found or the lookup was skipped, and 0 when a stored row
        ' was merged into the field.
        If wReturn = 1 Then
            wSQL = "INSERT INTO " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV_CPAG("
            wSQL = wSQL & "lctCodEmpresa,"
            wSQL = wSQL & "lctDataCompet,"
            wSQL = wSQL & "lctCodPlanoContas,"
            wSQL = wSQL & "lctCodContaEstrutMestra,"
            wSQL = wSQL & "lctCodContaEstrutDetalhe,"
            wSQL = wSQL & "lctNatureza,"
            wSQL = wSQL & "lctCodContabDebito,"
            wSQL = wSQL & "lctCentroCustoDebito,"
            wSQL = wSQL & "lctCodContabCredito,"
            wSQL = wSQL & "lctCentroCustoCredito,"
            wSQL = wSQL & "lctValorLancamento,"
            wSQL = wSQL & "lctDescrHistorico,"
            wSQL = wSQL & "lctDescrComplHist)"
            wSQL = wSQL & " VALUES ("
            wSQL = wSQL & "'" & fSqlTexto(mlctCodEmpresa) & "',"
            wSQL = wSQL & mlctDataCompet & ","
            wSQL = wSQL & "'" & fSqlTexto(mlctCodPlanoContas) & "',"
            ' Some columns go through oLib.CR_fCheckTexto instead of fSqlTexto. The WHERE clauses
            ' in this method always use fSqlTexto for the key columns.
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCodContaEstrutMestra) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCodContaEstrutDetalhe) & "',"
            wSQL = wSQL & "'" & fSqlTexto(mlctNatureza) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCodContabDebito) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCentroCustoDebito) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCodContabCredito) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCentroCustoCredito) & "',"
            ' The amount is inserted unquoted, as the numeric literal returned by
            ' oLib.CR_DesformatVlr.
            wSQL = wSQL & oLib.CR_DesformatVlr(mlctValorLancamento) & ","
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctDescrHistorico) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctDescrComplHist) & "')"

        Else

            ' The UPDATE changes only nature, debit and credit accounts, amount and the two
            ' history texts. The cost centers stay in the WHERE clause as part of the key, so this
            ' path cannot change them.
            wSQL = "UPDATE " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV_CPAG SET "
            wSQL = wSQL & "lctNatureza ='" & fSqlTexto(mlctNatureza) & "',"
            wSQL = wSQL & "lctCodContabDebito ='" & oLib.CR_fCheckTexto(mlctCodContabDebito) & "',"
            wSQL = wSQL & "lctCodContabCredito ='" & oLib.CR_fCheckTexto(mlctCodContabCredito) & "',"
            wSQL = wSQL & "lctValorLancamento = " & oLib.CR_DesformatVlr(mlctValorLancamento) & ","
            wSQL = wSQL & "lctDescrHistorico ='" & oLib.CR_fCheckTexto(mlctDescrHistorico) & "',"
            wSQL = wSQL & "lctDescrComplHist ='" & oLib.CR_fCheckTexto(mlctDescrComplHist) & "'"
            wSQL = wSQL & " WHERE "
            wSQL = wSQL & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
            wSQL = wSQL & " AND lctDataCompet = " & mlctDataCompet
            wSQL = wSQL & " AND lctCodPlanoContas ='" & fSqlTexto(mlctCodPlanoContas) & "'"
            wSQL = wSQL & " AND lctCodContaEstrutMestra ='" & fSqlTexto(mlctCodContaEstrutMestra) & "'"
            wSQL = wSQL & " AND lctCodContaEstrutDetalhe ='" & fSqlTexto(mlctCodContaEstrutDetalhe) & "'"
            wSQL = wSQL & " AND lctCentroCustoDebito ='" & fSqlTexto(mlctCentroCustoDebito) & "'"
            wSQL = wSQL & " AND lctCentroCustoCredito ='" & fSqlTexto(mlctCentroCustoCredito) & "'"

        End If

        ' Runs whichever INSERT or UPDATE was built above. Retorno becomes 0 only if this call
        ' returns without raising.
        mvarCn.Execute(wSQL)

        mvarRetorno = 0

Sai_Salva:
        ' When the mode is not 0, wRS was never assigned, so the Nothing test is needed before
        ' reading its State.
        If Not wRS Is Nothing AndAlso wRS.State <> ADODB.ObjectStateEnum.adStateClosed Then wRS.Close()
        Exit Sub

Erro_Salva:

        ' Errors from either the lookup or the write land here. After reporting, Resume jumps back
        ' to Sai_Salva, so the recordset is still closed before the method exits.
        Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        Resume Sai_Salva
    End Sub

    ''' <summary>
    ''' Follows the same flow as Salva against LCTO_CONTABIL_PROJ_ATIV. ChvIdentificacao is added to
    ''' the row key, and the NroFilial, CodMaoObra, ClasseFinanceira, Time, Projeto,
    ''' PatrimonioAfetacao and AtividadeProjeto columns are written on both INSERT and UPDATE.
    ''' </summary>
    Public Sub SalvaProjAtiv(ByVal pModo As Short)
        ' pModo = 0-Inclusao com soma  1-Inclusao com acrescimo

        Dim wSQL As String
        Dim wReturn As Short
        Dim wValorLancamento As Double
        Dim wRS As ADODB.Recordset = Nothing

        wSQL = ""
        On Error GoTo Erro_Salva

        If pModo = 0 Then
            wSQL = "SELECT * FROM " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV"
            wSQL = wSQL & " WHERE "
            wSQL = wSQL & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
            wSQL = wSQL & " AND lctDataCompet = " & mlctDataCompet
            wSQL = wSQL & " AND lctCodPlanoContas ='" & fSqlTexto(mlctCodPlanoContas) & "'"
            wSQL = wSQL & " AND lctCodContaEstrutMestra ='" & fSqlTexto(mlctCodContaEstrutMestra) & "'"
            wSQL = wSQL & " AND lctCodContaEstrutDetalhe ='" & fSqlTexto(mlctCodContaEstrutDetalhe) & "'"
            wSQL = wSQL & " AND lctCentroCustoDebito ='" & fSqlTexto(mlctCentroCustoDebito) & "'"
            wSQL = wSQL & " AND lctCentroCustoCredito ='" & fSqlTexto(mlctCentroCustoCredito) & "'"
            ' Because ChvIdentificacao extends the key here, two entries that differ only in it
            ' are kept as separate rows and their amounts are not summed.
            wSQL = wSQL & " AND lctChvIdentificacao ='" & fSqlTexto(mlctChvIdentificacao) & "'"
            wRS = mvarCn.Execute(wSQL, , 0)
            If wRS.EOF Then
                wReturn = 1 'Não existe
            Else
                ' As in Salva, the stored amount of the first matching row is added to the field,
                ' and the sum is what the UPDATE writes.
                wValorLancamento = oLib.CR_fFormataValor(wRS.Fields("lctValorLancamento").Value)
                mlctValorLancamento = mlctValorLancamento + wValorLancamento
                wReturn = 0 'Já existe
            End If
        Else
            wReturn = 1 'Não existe
        End If

        If wReturn = 1 Then
            wSQL = "INSERT INTO " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV("
            wSQL = wSQL & "lctCodEmpresa,"
            wSQL = wSQL & "lctDataCompet,"
            wSQL = wSQL & "lctCodPlanoContas,"
            wSQL = wSQL & "lctCodContaEstrutMestra,"
            wSQL = wSQL & "lctCodContaEstrutDetalhe,"
            wSQL = wSQL & "lctNatureza,"
            wSQL = wSQL & "lctCodContabDebito,"
            wSQL = wSQL & "lctCentroCustoDebito,"
            wSQL = wSQL & "lctCodContabCredito,"
            wSQL = wSQL & "lctCentroCustoCredito,"
            wSQL = wSQL & "lctValorLancamento,"
            wSQL = wSQL & "lctDescrHistorico,"
            wSQL = wSQL & "lctDescrComplHist,"
            wSQL = wSQL & "lctChvIdentificacao,"
            wSQL = wSQL & "lctNroFilial,"
            wSQL = wSQL & "lctCodMaoObra,"
            wSQL = wSQL & "lctClasseFinanceira,"
            wSQL = wSQL & "lctTime,"
            wSQL = wSQL & "lctProjeto,"
            wSQL = wSQL & "lctPatrimonioAfetacao,"
            wSQL = wSQL & "lctAtividadeProjeto)"
            wSQL = wSQL & " VALUES ("
            wSQL = wSQL & "'" & fSqlTexto(mlctCodEmpresa) & "',"
            wSQL = wSQL & mlctDataCompet & ","
            wSQL = wSQL & "'" & fSqlTexto(mlctCodPlanoContas) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCodContaEstrutMestra) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCodContaEstrutDetalhe) & "',"
            wSQL = wSQL & "'" & fSqlTexto(mlctNatureza) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCodContabDebito) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCentroCustoDebito) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCodContabCredito) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctCentroCustoCredito) & "',"
            wSQL = wSQL & oLib.CR_DesformatVlr(mlctValorLancamento) & ","
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctDescrHistorico) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctDescrComplHist) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctChvIdentificacao) & "',"
            ' NroFilial is a Short and is written unquoted.
            wSQL = wSQL & mlctNroFilial & ","
            ' CodMaoObra uses fSqlTexto while the neighbouring columns use oLib.CR_fCheckTexto,
            ' the same split Salva makes for Natureza.
            wSQL = wSQL & "'" & fSqlTexto(mlctCodMaoObra) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctClasseFinanceira) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctTime) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctProjeto) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctPatrimonioAfetacao) & "',"
            wSQL = wSQL & "'" & oLib.CR_fCheckTexto(mlctAtividadeProjeto) & "')"

        Else

            ' Unlike Salva's UPDATE, this one also rewrites the NroFilial through AtividadeProjeto
            ' columns. It still leaves every key column, ChvIdentificacao included, unchanged.
            wSQL = "UPDATE " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV SET "
            wSQL = wSQL & "lctNatureza ='" & fSqlTexto(mlctNatureza) & "',"
            wSQL = wSQL & "lctCodContabDebito ='" & oLib.CR_fCheckTexto(mlctCodContabDebito) & "',"
            wSQL = wSQL & "lctCodContabCredito ='" & oLib.CR_fCheckTexto(mlctCodContabCredito) & "',"
            wSQL = wSQL & "lctValorLancamento = " & oLib.CR_DesformatVlr(mlctValorLancamento) & ","
            wSQL = wSQL & "lctDescrHistorico ='" & oLib.CR_fCheckTexto(mlctDescrHistorico) & "',"
            wSQL = wSQL & "lctDescrComplHist ='" & oLib.CR_fCheckTexto(mlctDescrComplHist) & "',"
            wSQL = wSQL & "lctNroFilial =" & mlctNroFilial & ","
            wSQL = wSQL & "lctCodMaoObra ='" & fSqlTexto(mlctCodMaoObra) & "',"
            wSQL = wSQL & "lctClasseFinanceira ='" & oLib.CR_fCheckTexto(mlctClasseFinanceira) & "',"
            wSQL = wSQL & "lctTime ='" & oLib.CR_fCheckTexto(mlctTime) & "',"
            wSQL = wSQL & "lctProjeto ='" & oLib.CR_fCheckTexto(mlctProjeto) & "',"
            wSQL = wSQL & "lctPatrimonioAfetacao ='" & oLib.CR_fCheckTexto(mlctPatrimonioAfetacao) & "',"
            wSQL = wSQL & "lctAtividadeProjeto ='" & oLib.CR_fCheckTexto(mlctAtividadeProjeto) & "'"
            wSQL = wSQL & " WHERE "
            wSQL = wSQL & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"
            wSQL = wSQL & " AND lctDataCompet = " & mlctDataCompet
            wSQL = wSQL & " AND lctCodPlanoContas ='" & fSqlTexto(mlctCodPlanoContas) & "'"
            wSQL = wSQL & " AND lctCodContaEstrutMestra ='" & fSqlTexto(mlctCodContaEstrutMestra) & "'"
            wSQL = wSQL & " AND lctCodContaEstrutDetalhe ='" & fSqlTexto(mlctCodContaEstrutDetalhe) & "'"
            wSQL = wSQL & " AND lctCentroCustoDebito ='" & fSqlTexto(mlctCentroCustoDebito) & "'"
            wSQL = wSQL & " AND lctCentroCustoCredito ='" & fSqlTexto(mlctCentroCustoCredito) & "'"
            wSQL = wSQL & " AND lctChvIdentificacao ='" & fSqlTexto(mlctChvIdentificacao) & "'"

        End If

        mvarCn.Execute(wSQL)
        mvarRetorno = 0

Sai_Salva:
        ' wRS is Nothing whenever the lookup was skipped, so it is checked before it is closed.
        If Not wRS Is Nothing AndAlso wRS.State <> ADODB.ObjectStateEnum.adStateClosed Then wRS.Close()
        Exit Sub

Erro_Salva:

        ' Reports the error under the same 'Método: Salva' label that Salva uses, so the report
        ' alone does not tell the two methods apart.
        Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Salva")
        mvarRetorno = 2
        Resume Sai_Salva

    End Sub

    ''' <summary>
    ''' Deletes every row of LCTO_CONTABIL_PROJ_ATIV_CPAG for the current CodEmpresa. No other
    ''' property narrows the delete, so all competence dates, accounts and cost centers of that
    ''' company are removed in one statement.
    ''' </summary>
    Public Sub Exclui()
        Dim wSQL As String

        wSQL = ""

        On Error GoTo Erro_Exclui

        wSQL = "DELETE FROM " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV_CPAG"
        wSQL = wSQL & " WHERE "
        wSQL = wSQL & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"

        mvarCn.Execute(wSQL)
        mvarRetorno = 0

        Exit Sub

' There is no Resume here: after reporting, execution runs on to End Sub, leaving Retorno at 2.
Erro_Exclui:
        Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2

    End Sub

    ''' <summary>
    ''' Works like Exclui but on LCTO_CONTABIL_PROJ_ATIV. Again CodEmpresa alone selects the rows,
    ''' so ChvIdentificacao and the other key fields have no effect.
    ''' </summary>
    Public Sub ExcluiProjAtiv()
        Dim wSQL As String

        wSQL = ""

        On Error GoTo Erro_Exclui

        wSQL = "DELETE FROM " & mvarBDEsquema & "LCTO_CONTABIL_PROJ_ATIV"
        wSQL = wSQL & " WHERE "
        wSQL = wSQL & " lctCodEmpresa ='" & fSqlTexto(mlctCodEmpresa) & "'"

        mvarCn.Execute(wSQL)
        mvarRetorno = 0

        Exit Sub

Erro_Exclui:
        ' Reports under the 'Método: Exclui' label, the same one Exclui uses.
        Call oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Método: Exclui")
        mvarRetorno = 2

    End Sub

    Private Sub Class_Initialize_VB6()
    End Sub

    ''' <summary>
    ''' Closes mvarDset if it has been assigned. On Error Resume Next ignores the error that closing
    ''' an already closed recordset would raise. mvarCn is left open, so the caller keeps ownership
    ''' of the connection.
    ''' </summary>
    Private Sub Class_Terminate_VB6()
        On Error Resume Next
        If Not mvarDset Is Nothing Then
            mvarDset.Close()
        End If
        mvarDset = Nothing
    End Sub
    ''' <summary>
    ''' Calls Class_Initialize_VB6, which has an empty body, so a new object starts with only the
    ''' field initializers applied.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_VB6()
    End Sub
    ''' <summary>
    ''' Runs the recordset cleanup and tells the garbage collector not to finalize this object.
    ''' </summary>
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' The disposing flag is not checked, so the cleanup runs the same way for either value.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        Class_Terminate_VB6()
    End Sub

End Class
