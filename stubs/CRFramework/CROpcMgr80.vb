' Stand-in for the vendor's CROpcMgr80: the module options manager, written from its callers. The
' options are the rows of SIS_OPCAO_MODULO (module, option number, value), the table that
' CR77Lib.oFAD reads too.
Namespace CROpcMgr80

    Public Class CRGerenciadorOpcoes
        Public CR_Conexao As ADODB.Connection
        Public CR_NroModulo As Short
        Public CR_ClasseBD As Short
        Public CR_UserNivel As Short
        Public CR_NomeModulo As String = ""

        ''' <summary>True when the manager has an open connection to read the options from.</summary>
        Public Function CR_Inicializa() As Boolean
            Return CR_Conexao IsNot Nothing AndAlso CR_Conexao.State = 1
        End Function

        ''' <summary>The value of option pOpcao of module CR_NroModulo; "" when it has none.</summary>
        Public Function CR_GetValorOpcao(ByVal pOpcao As Short) As String
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = If(CR_Conexao, CR77LibLogin.HSIS.BDConexao)
            cmd.CommandText = "SELECT Valor FROM SIS_OPCAO_MODULO WHERE NroModulo = ? AND NroOpcao = ?"
            cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, 2, CR_NroModulo))
            cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, 2, pOpcao))
            Dim rs As ADODB.Recordset = cmd.Execute()
            If rs.EOF Then Return ""
            Return "" & rs.Fields(0).Value
        End Function
    End Class

End Namespace
