' Stand-in for the payroll module's business object o76Grupamento: the groupings (subgroups) of a
' group of rubricas (GRUPAMENTO), written from its callers.
Public Class o76Grupamento
    Private ReadOnly mTab As New o76Tabela
    Public CodEmpresa As String = ""
    Public CodGrupo As Short
    Public TotalSet As Boolean

    Public WriteOnly Property BD As ADODB.Connection
        Set(value As ADODB.Connection)
            mTab.Cn = value
        End Set
    End Property

    Public ReadOnly Property Retorno As Short
        Get
            Return mTab.Retorno
        End Get
    End Property

    ''' <summary>Reads the groupings of group CodGrupo of the company, one by one with LeProximo.</summary>
    Public Sub MontaSet()
        mTab.Monta("o76Grupamento.MontaSet", "SELECT * FROM GRUPAMENTO WHERE gsgCodEmpresa = ? AND gsgCodGrupo = ? ORDER BY gsgCodSubGrupo", CodEmpresa, CodGrupo)
    End Sub

    Public Sub LeProximo()
        mTab.Proximo()
    End Sub

    ''' <summary>pModo 1 inserts the grouping read last under CodEmpresa, CodGrupo.</summary>
    Public Sub Salva(ByVal pModo As Short)
        mTab.InsereCopia("o76Grupamento.Salva", "GRUPAMENTO", New Dictionary(Of String, Object) From {{"gsgCodEmpresa", CodEmpresa}, {"gsgCodGrupo", CodGrupo}})
    End Sub
End Class
