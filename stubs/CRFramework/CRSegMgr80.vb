' Stand-in for the vendor's CRSegMgr80: the security manager, written from its callers. A user's
' individual privileges on the resources of a module are the rows of SIS_RECURSO_USUARIO
' (src/db/schema_controles.sql); a row with an empty resource code holds his privilege on the module
' itself. A privilege is a string of "1"/"0" flags, one a crEnumPrivilegios in its order (position 1
' is Inclui), as CR77Lib.CR_f76ChecaUsrPriv reads it.
Namespace CRSegMgr80

    Public Enum crEnumModoBusca
        crBuscaModulo = 0
    End Enum

    ''' <summary>The position of each privilege in a privilege string.</summary>
    Public Enum crEnumPrivilegios
        Inclui = 1
        priInclusao = 1
        PRIV_INCLUI = 1
        PR_EDITA = 2
        PRIV_EDITA = 2
        crPrivAltera = 2
        CRI_Alterar = 2
        ptAlteracao = 2
        Exclui = 3
        crPrivExclui = 3
        CRI_Excluir = 3
        ptExclusao = 3
        cr_PrivConsulta = 4
        PRIV_IMPRIME = 5
        priListagem = 5
    End Enum

    Public Class RecursoSistema
        Public CustomID As String = ""
        Public NroModulo As Short
        Public CodUsuario As String = ""
        Private mRetorno As Short = 1
        Private mRecursos As ADODB.Recordset

        ''' <summary>0: a resource was read (ItemID, PrivilegioIndividual); 1: no more; 2: the user may
        ''' not use the module.</summary>
        Public ReadOnly Property Retorno As Short
            Get
                Return mRetorno
            End Get
        End Property

        Public ReadOnly Property ItemID As String
            Get
                Return "" & mRecursos.Fields("CodRecurso").Value
            End Get
        End Property

        Public ReadOnly Property PrivilegioIndividual As String
            Get
                Return "" & mRecursos.Fields("Privilegio").Value
            End Get
        End Property

        ''' <summary>Reads the first of the user's resources in module NroModulo.</summary>
        Public Sub BuscaRecurso(ByVal pModo As crEnumModoBusca)
            mRecursos = CR77Lib.fConsulta("SELECT CodRecurso, Privilegio FROM SIS_RECURSO_USUARIO WHERE CodUsuario = ? AND NroModulo = ? ORDER BY CodRecurso", UCase(CodUsuario), NroModulo)
            If Not mRecursos.EOF AndAlso ItemID = "" Then
                If InStr(PrivilegioIndividual, "1") = 0 Then
                    mRetorno = 2
                    Exit Sub
                End If
                mRecursos.MoveNext()
            End If
            mRetorno = IIf(mRecursos.EOF, 1, 0)
        End Sub

        Public Sub BuscaProximo(ByVal pModo As crEnumModoBusca)
            mRecursos.MoveNext()
            mRetorno = IIf(mRecursos.EOF, 1, 0)
        End Sub

        ''' <summary>2 (to the branches of his profiles) when the signed-in user's profiles name branches
        ''' of the company, else 0; level 0 has none.</summary>
        Public Function CR_TipoRestricao(ByVal pCodEmpresa As String) As Short
            If CR77LibLogin.HSIS.UsrNivel = 0 Then Return 0
            Return IIf(Val(CR77Lib.fValor("SELECT COUNT(*) FROM SIS_PERFIL_FILIAL PF, SIS_USUARIO_PERFIL UP WHERE PF.CodPerfil = UP.CodPerfil AND UP.CodUsuario = ? AND PF.CodEmpresa = ?", UCase(CR77LibLogin.HSIS.UsrNome), pCodEmpresa)) > 0, 2, 0)
        End Function
    End Class

End Namespace
