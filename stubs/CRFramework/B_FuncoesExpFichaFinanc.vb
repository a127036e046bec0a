' Stand-in for the payroll module's helpers of the financial-record export (B_FuncoesExpFichaFinanc),
' written from their callers in f77ExpFichaFinancNewFlex: the fields a user may export and the
' marking of a list.
Public Module B_FuncoesExpFichaFinanc

    ''' <summary>An exportable field: its column title, the number the export switches on (above 200 a
    ''' user-defined field, Indice - 200) and the number it is listed with.</summary>
    Public Structure TEstruturaCampos
        Public NomeColuna As String
        Public Indice As Short
        Public OrdemReal As Short
    End Structure

    ''' <summary>One segment of a filter clause, as a saved query holds it.</summary>
    Public Structure TEstruturaFiltros
        Public CodClausula As String
        Public NroSegmento As Short
        Public TextoSegmento As String
    End Structure

    Private ReadOnly mCampos() As String = {"",
        "Código Empresa", "Nome Empresa", "Nro. Filial", "Nome Filial", "Código Pessoa", "Matrícula",
        "Nome Funcionário", "Código Lotação", "Nome Lotação", "Data Admissão", "Código Cargo",
        "Descrição Cargo", "Data Demissão", "Código Turno", "Descrição Turno", "Código GPS",
        "Recebimento", "Tipo Pessoa", "PIS", "CPF", "Data Nascimento", "Código Centro Custo",
        "Descrição Centro Custo", "Disciplina", "Escala", "Sexo", "ID Funcional", "Data ID Funcional",
        "Nro. Chapa", "Código Pessoa Supervisor GPS", "Nome GPS Supervisor", "Código Banco/Agência",
        "Nro. Agência", "Nome Agência", "Data Pagamento", "Conta Corrente/Dígito", "Nome Reduzido",
        "Situação", "Início Afastamento", "Fim Afastamento", "Início Admissão", "Fim Admissão",
        "Início Demissão", "Fim Demissão", "Período Aquisitivo", "Categoria", "Ocorrência GPS",
        "Nro. Carteira Trabalho", "Série Carteira Trabalho", "Data Admissão CTPS", "UF CTPS",
        "Código Supervisor", "Nome Supervisor", "Valor Salário", "Código Unidade Negócio",
        "Nome Unidade Negócio"}

    ''' <summary>The exportable fields indexed by their Indice (unused indexes have no NomeColuna):
    ''' the fixed ones and the user-defined fields that persons have (SIS_CAMPO_USUARIO).</summary>
    Public Function CR_fExpFFMontaEstruturaCampos(ByVal pForm As Object, ByVal pTipo As Short) As TEstruturaCampos()
        Dim oUsuario As New List(Of Integer)
        Dim rs As ADODB.Recordset = CR77Lib.fConsulta("SELECT DISTINCT NroCampo FROM SIS_CAMPO_USUARIO ORDER BY NroCampo")
        Do While Not rs.EOF
            oUsuario.Add(rs.Fields(0).Value)
            rs.MoveNext()
        Loop
        Dim vCampos(If(oUsuario.Count > 0, 200 + oUsuario(oUsuario.Count - 1), mCampos.Length - 1)) As TEstruturaCampos
        Dim iOrdem As Short = 0
        For i As Integer = 1 To mCampos.Length - 1
            iOrdem += 1
            vCampos(i) = New TEstruturaCampos With {.NomeColuna = mCampos(i), .Indice = i, .OrdemReal = iOrdem}
        Next
        For Each iCampo As Integer In oUsuario
            iOrdem += 1
            vCampos(200 + iCampo) = New TEstruturaCampos With {.NomeColuna = "Campo do Usuário " & iCampo, .Indice = 200 + iCampo, .OrdemReal = iOrdem}
        Next
        Return vCampos
    End Function

    ''' <summary>Marks (True) or unmarks every item of the list.</summary>
    Public Sub CR_sExpFFMarcaDesmarcaTodos(ByVal pLista As Object, ByVal pMarca As Boolean)
        For i As Integer = 0 To pLista.ListCount - 1
            pLista.Selected(i) = pMarca
        Next
    End Sub

End Module
