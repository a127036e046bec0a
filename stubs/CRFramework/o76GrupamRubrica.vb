' Stand-in for the payroll module's business object o76GrupamRubrica: the rubricas of the groupings
' of a group (GRUPAMENTO_RUBRICA), written from its callers.
Public Class o76GrupamRubrica
    Private ReadOnly mTab As New o76Tabela
    Public BDClasse As Short
    Public CodEmpresa As String = ""
    Public CodGrupo As Short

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

    ''' <summary>Reads the rubricas of every grouping of group CodGrupo, one by one with LeProximo.</summary>
    Public Sub MontaSetEspecial()
        mTab.Monta("o76GrupamRubrica.MontaSetEspecial", "SELECT * FROM GRUPAMENTO_RUBRICA WHERE grrCodEmpresa = ? AND grrCodGrupo = ? ORDER BY grrCodSubGrupo, grrCodigoRubrica", CodEmpresa, CodGrupo)
    End Sub

    Public Sub LeProximo()
        mTab.Proximo()
    End Sub

    ''' <summary>Inserts the rubrica read last under CodEmpresa, CodGrupo.</summary>
    Public Sub Salva()
        mTab.InsereCopia("o76GrupamRubrica.Salva", "GRUPAMENTO_RUBRICA", New Dictionary(Of String, Object) From {{"grrCodEmpresa", CodEmpresa}, {"grrCodGrupo", CodGrupo}})
    End Sub
End Class
