' Stand-in for the vendor's CR77LibLogin: the session of the signed-in user (HSIS), written from
' its callers. The program's start fills it from the settings and the sign-in stand-in.
Namespace CR77LibLogin

    ''' <summary>The session: connection, database class, company, user and station.</summary>
    Public Module HSIS
        Public BDConexao As ADODB.Connection
        Public BDClasse As Short
        Public CodEmpresa As String = ""
        Public NomeEmpresa As String = ""
        Public CustomID As String = ""
        ' This program is module 6: the main window reads its own options as module 6's.
        Public NroModulo As Short = 6
        Public NroEstacao As Short
        Public VERSAO As String = ""
        Public UsrNome As String = ""
        Public UsrNivel As Short
        Public UsrNomeNivel As String = ""
        Public UsrPrivilegioNivel As String = ""
        Public MostraTituloTBar As Boolean
        Public DiretorioTemp As String = IO.Path.GetTempPath()
        Public Drive As String = ""
        ' The NOLOCK hint is SQL Server's; the database the program runs on takes none.
        Public WithNolock As String = ""
    End Module

    ''' <summary>The older name of the session: reads the same values as HSIS.</summary>
    Public Module ZENTATRA
        Public ReadOnly Property BDConexao As ADODB.Connection
            Get
                Return HSIS.BDConexao
            End Get
        End Property
        Public ReadOnly Property BDClasse As Short
            Get
                Return HSIS.BDClasse
            End Get
        End Property
        Public ReadOnly Property CodEmpresa As String
            Get
                Return HSIS.CodEmpresa
            End Get
        End Property
    End Module

End Namespace
