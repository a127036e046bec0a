' Stand-in for the payroll module's business object o76InformacaoAlvo: the saved queries ("consultas
' predefinidas") of a screen (GRL_INFOR_ALVO_N, as the program's pick list names it) and the clauses
' that hold each query's choices, segment by segment (GRL_INFOR_ALVO_CLAUS), written from its callers.
Public Class o76InformacaoAlvo
    Private ReadOnly mConsultas As New o76Tabela
    Private ReadOnly mClausulas As New o76Tabela
    Private mRetorno As Short = 1
    Public TpBanco As Short
    ''' <summary>The kind of queries (the screen that saves them).</summary>
    Public TipoBanco As Short
    Public CodInfAlvo As String = ""
    Public Denominacao As String = ""
    Public PropSentenca As Short
    Public CodClausula As String = ""
    Public NroSegmento As Short

    Public WriteOnly Property BD As ADODB.Connection
        Set(value As ADODB.Connection)
            mConsultas.Cn = value
            mClausulas.Cn = value
        End Set
    End Property

    Public ReadOnly Property Retorno As Short
        Get
            Return mRetorno
        End Get
    End Property

    Public ReadOnly Property TextoSegmento As String
        Get
            Return "" & mClausulas.Linha("gicTextoSegmento")
        End Get
    End Property

    ''' <summary>Reads the queries of this kind, one by one with LeProximoCons.</summary>
    Public Sub MontaSetCons()
        mConsultas.Monta("o76InformacaoAlvo.MontaSetCons", "SELECT * FROM GRL_INFOR_ALVO_N WHERE griTipoBanco = ? ORDER BY griCodInfAlvo", TipoBanco)
        sLeConsulta()
    End Sub

    Public Sub LeProximoCons()
        mConsultas.Proximo()
        sLeConsulta()
    End Sub

    Private Sub sLeConsulta()
        mRetorno = mConsultas.Retorno
        If mRetorno <> 0 Then Exit Sub
        CodInfAlvo = "" & mConsultas.Linha("griCodInfAlvo")
        Denominacao = "" & mConsultas.Linha("griDenominacao")
    End Sub

    ''' <summary>The code a new query takes: one above the highest of this kind, in 4 digits.</summary>
    Public Function ConsultaProxIncl() As String
        Dim rs As ADODB.Recordset = mConsultas.Comando("o76InformacaoAlvo.ConsultaProxIncl", "SELECT MAX(griCodInfAlvo) FROM GRL_INFOR_ALVO_N WHERE griTipoBanco = ?", TipoBanco)
        If rs Is Nothing Then Return ""
        Return Format(Val("" & rs.Fields(0).Value) + 1, "0000")
    End Function

    ''' <summary>pInclusao 1 adds query CodInfAlvo, else renames it.</summary>
    Public Sub SalvaCons(ByVal pInclusao As Short)
        If pInclusao = 1 Then
            mConsultas.Insere("o76InformacaoAlvo.SalvaCons", "GRL_INFOR_ALVO_N", New Dictionary(Of String, Object) From {
                {"griTipoBanco", TipoBanco}, {"griCodInfAlvo", CodInfAlvo}, {"griDenominacao", Denominacao}, {"griPropSentenca", PropSentenca}})
        Else
            mConsultas.Comando("o76InformacaoAlvo.SalvaCons", "UPDATE GRL_INFOR_ALVO_N SET griDenominacao = ?, griPropSentenca = ? WHERE griTipoBanco = ? AND griCodInfAlvo = ?", Denominacao, PropSentenca, TipoBanco, CodInfAlvo)
        End If
        mRetorno = mConsultas.Retorno
    End Sub

    ''' <summary>Adds segment NroSegmento of clause CodClausula of query CodInfAlvo.</summary>
    Public Function fSalvaClausulaCons(ByVal pTexto As String) As Boolean
        mClausulas.Insere("o76InformacaoAlvo.fSalvaClausulaCons", "GRL_INFOR_ALVO_CLAUS", New Dictionary(Of String, Object) From {
            {"gicTipoBanco", TipoBanco}, {"gicCodInfAlvo", CodInfAlvo}, {"gicCodClausula", CodClausula}, {"gicNroSegmento", NroSegmento}, {"gicTextoSegmento", pTexto}})
        mRetorno = mClausulas.Retorno
        Return mRetorno = 0
    End Function

    ''' <summary>Reads the clauses of query CodInfAlvo in clause and segment order, one by one with
    ''' LeProximoClausulaCons.</summary>
    Public Sub BuscaClausulaCons(ByVal pClausula As Short)
        mClausulas.Monta("o76InformacaoAlvo.BuscaClausulaCons", "SELECT * FROM GRL_INFOR_ALVO_CLAUS WHERE gicTipoBanco = ? AND gicCodInfAlvo = ? ORDER BY gicCodClausula, gicNroSegmento", TipoBanco, CodInfAlvo)
        sLeClausula()
    End Sub

    Public Sub LeProximoClausulaCons()
        mClausulas.Proximo()
        sLeClausula()
    End Sub

    Private Sub sLeClausula()
        mRetorno = mClausulas.Retorno
        If mRetorno <> 0 Then Exit Sub
        CodClausula = "" & mClausulas.Linha("gicCodClausula")
        NroSegmento = Val("" & mClausulas.Linha("gicNroSegmento"))
    End Sub

    Public Sub ExcluiClausula()
        mClausulas.Comando("o76InformacaoAlvo.ExcluiClausula", "DELETE FROM GRL_INFOR_ALVO_CLAUS WHERE gicTipoBanco = ? AND gicCodInfAlvo = ?", TipoBanco, CodInfAlvo)
        mRetorno = mClausulas.Retorno
    End Sub

    ''' <summary>Deletes query CodInfAlvo and its clauses.</summary>
    Public Sub Exclui()
        ExcluiClausula()
        mConsultas.Comando("o76InformacaoAlvo.Exclui", "DELETE FROM GRL_INFOR_ALVO_N WHERE griTipoBanco = ? AND griCodInfAlvo = ?", TipoBanco, CodInfAlvo)
        mRetorno = mConsultas.Retorno
    End Sub
End Class
