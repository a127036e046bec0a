' Stand-in for the payroll module's business object o76GruposRubricas: the groups of rubricas
' (GRUPO), written from its callers.
Public Class o76GruposRubricas
    Private ReadOnly mTab As New o76Tabela
    Public BDClasse As Short
    Public CodEmpresa As String = ""
    Public CodGrupo As Short
    Public Denominacao As String = ""
    Public TotalSet As Boolean

    Public WriteOnly Property BDConexao As ADODB.Connection
        Set(value As ADODB.Connection)
            mTab.Cn = value
        End Set
    End Property

    Public ReadOnly Property Retorno As Short
        Get
            Return mTab.Retorno
        End Get
    End Property

    ''' <summary>Reads group CodGrupo of the company.</summary>
    Public Sub MontaSet()
        mTab.Monta("o76GruposRubricas.MontaSet", "SELECT * FROM GRUPO WHERE grpCodEmpresa = ? AND grpCodGrupo = ?", CodEmpresa, CodGrupo)
        If mTab.Retorno = 0 Then Denominacao = "" & mTab.Linha("grpDenominacao")
    End Sub

    ''' <summary>Inserts the group read last as CodGrupo, Denominacao (its one caller passes pModo 1).</summary>
    Public Sub Salva(ByVal pModo As Short)
        mTab.InsereCopia("o76GruposRubricas.Salva", "GRUPO", New Dictionary(Of String, Object) From {{"grpCodEmpresa", CodEmpresa}, {"grpCodGrupo", CodGrupo}, {"grpDenominacao", Denominacao}})
    End Sub
End Class
