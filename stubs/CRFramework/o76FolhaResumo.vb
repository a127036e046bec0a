' Stand-in for the payroll module's business object o76FolhaResumo: the lines of the payroll summary
' report that a station prepares for the report to read (FOLHA_RESUMO, as the report's selection
' names it), written from its callers.
Public Class o76FolhaResumo
    Private ReadOnly mTab As New o76Tabela
    Public BDClasse As Short
    Public NroEstacao As Short
    Public CodRelatorio As String = ""
    Public CodEmpresa As String = ""
    Public TipoQuebraRelatorio As Short
    Public TipoQuebraLotacao As Short
    Public NroFilial As Short
    Public CodLotacao As String = ""
    Public Matricula As Object = 0
    Public CodPessoa As Integer
    Public NomeColaborador As String = ""
    Public DepSalFamilia As Object = 0
    Public DepIRRF As Object = 0
    Public CodCargo As Object = ""
    Public Salario As Object = ""
    Public NroSequencia As Integer
    Public TipoSecao As Short
    Public TotColab As Integer
    Public CodRubrica1, CodRubrica2, CodRubrica3 As Object
    Public Referencia1, Referencia2, Referencia3 As Object
    Public Valor1, Valor2, Valor3 As Object

    Public WriteOnly Property BDConexao As ADODB.Connection
        Set(value As ADODB.Connection)
            mTab.Cn = value
        End Set
    End Property

    ''' <summary>Deletes the lines of report CodRelatorio prepared by station NroEstacao.</summary>
    Public Sub Exclui()
        mTab.Comando("o76FolhaResumo.Exclui", "DELETE FROM FOLHA_RESUMO WHERE NroEstacao = ? AND CodRelatorio = ?", NroEstacao, CodRelatorio)
    End Sub

    ''' <summary>Adds a line with every value set above (pModo 1: insert).</summary>
    Public Sub Salva(ByVal pModo As Short)
        Dim oValores As New Dictionary(Of String, Object)
        For Each oCampo As Reflection.FieldInfo In GetType(o76FolhaResumo).GetFields()
            If oCampo.Name <> "BDClasse" Then oValores(oCampo.Name) = If(oCampo.GetValue(Me), DBNull.Value)
        Next
        mTab.Insere("o76FolhaResumo.Salva", "FOLHA_RESUMO", oValores)
    End Sub
End Class
