' Stand-in for the vendor's CRLibMatric: the settings (MATRIC) with which CR_fStartMATRIC starts an
' employee selector (CRSelMat80.CRMATR), written from its callers.
Public Module CRLibMatric

    Public Class TMatric
        Public Cadastro As CRSelMat80.crEnumTipoCadastro
        Public Pessoa As CRSelMat80.crEnumTipoPessoa
        Public Situacao As CRSelMat80.crEnumUltimaSituacao
        Public PermiteSelecao As Boolean
        Public TituloQuadro As String = "Matrícula"
    End Class

    ''' <summary>What the next CR_fStartMATRIC gives its selector.</summary>
    Public MATRIC As New TMatric

    ''' <summary>Starts the selector with MATRIC's settings; False (after its Erro) without a session.</summary>
    Public Function CR_fStartMATRIC(ByVal pSeletor As CRSelMat80.CRMATR) As Boolean
        With pSeletor
            .Cadastro = MATRIC.Cadastro
            .Pessoa = MATRIC.Pessoa
            .Situacao = MATRIC.Situacao
            .Inicia(MATRIC.TituloQuadro, MATRIC.PermiteSelecao)
            .CR_Reset()
        End With
        If CR77LibLogin.HSIS.BDConexao Is Nothing OrElse CR77LibLogin.HSIS.BDConexao.State <> 1 Then
            pSeletor.sErro("A conexão com o banco de dados não está aberta.")
            Return False
        End If
        Return True
    End Function

End Module
