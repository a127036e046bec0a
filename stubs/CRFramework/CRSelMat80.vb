' Stand-in for the vendor's CRSelMat80: the employee (matrícula) selector (CRMATR) that the report
' forms place on themselves, written from its callers. The user types an external matrícula of the
' session's company or picks one from the list (MATRICULA_EXTERNA, PESSOA_FIS_FUNC, as the program's
' own queries name them); Resposta tells whether a person was found, CR_oCodPessoa, CR_oCodAgrupMatr
' and CR_oNroFilial give him, Erro reports a failed query. CRLibMatric.CR_fStartMATRIC sets it up.
Namespace CRSelMat80

    Public Enum crEnumTipoCadastro
        crCadTodos = 0
        crTodos = 0
        ' Employees only: no candidates (mteCandidato 0).
        crTCadFunc = 1
    End Enum

    Public Enum crEnumTipoPessoa
        crPesTodas = 0
        crTodas = 0
        ' Natural persons: those in PESSOA_FIS_FUNC.
        crTPessFisica = 1
    End Enum

    Public Enum crEnumUltimaSituacao
        crSitTodas = 0
        crTodas = 0
        ' Active: not dismissed (pffDtRescisao empty).
        crTUltSitAtiva = 1
    End Enum

    Public Class CRMATR
        Inherits VBLibrary.VB6UserControl

        Public Event Erro(ByVal CodErro As Integer, ByVal Descricao As String, ByVal Onde As String, ByVal Tipo As Short)
        Public Event Resposta(ByVal Status As Boolean)

        Public CR_oCodPessoa As Integer
        Public CR_oCodAgrupMatr As String = ""
        Public CR_oNroFilial As Short

        Friend Cadastro As crEnumTipoCadastro
        Friend Pessoa As crEnumTipoPessoa
        Friend Situacao As crEnumUltimaSituacao

        Private ReadOnly frQuadro As New GroupBox With {.Dock = DockStyle.Fill, .Text = "Matrícula"}
        Private ReadOnly txMatricula As New TextBox With {.Location = New Point(10, 22), .Width = 90}
        Friend ReadOnly cmdLista As New Button With {.Location = New Point(104, 20), .Size = New Size(26, 23), .Text = "...", .Visible = False}
        Private ReadOnly lbNome As New Label With {.Location = New Point(136, 25), .AutoSize = True}

        Public Sub New()
            frQuadro.Controls.AddRange({txMatricula, cmdLista, lbNome})
            Controls.Add(frQuadro)
            AddHandler txMatricula.Validated, Sub(s, e) If txMatricula.Modified Then sBusca(Trim(txMatricula.Text))
            AddHandler txMatricula.KeyDown, Sub(s, e) If e.KeyCode = Keys.Return Then sBusca(Trim(txMatricula.Text))
            AddHandler cmdLista.Click, Sub(s, e) sBusca(Nothing)
        End Sub

        Friend Sub Inicia(ByVal pTitulo As String, ByVal pPermiteSelecao As Boolean)
            frQuadro.Text = pTitulo
            cmdLista.Visible = pPermiteSelecao
        End Sub

        Friend Sub sErro(ByVal pDescricao As String)
            RaiseEvent Erro(0, pDescricao, "CR_fStartMATRIC", 0)
        End Sub

        ''' <summary>Forgets the chosen person.</summary>
        Public Sub CR_Reset()
            txMatricula.Text = ""
            lbNome.Text = ""
            CR_oCodPessoa = 0
            CR_oCodAgrupMatr = ""
            CR_oNroFilial = 0
        End Sub

        ' Looks the matrícula up (Nothing: lists them all to choose from) and answers through Resposta.
        Private Sub sBusca(ByVal pMatricula As String)
            Dim oLinhas As New List(Of String())
            Try
                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = CR77LibLogin.HSIS.BDConexao
                cmd.CommandText = "SELECT mteNroMatrExterno, mteNomeExtenso, mteCodPessoa, mteCodAgrupMatr, mteNroFilial FROM MATRICULA_EXTERNA WHERE mteCodEmpresa = ?" &
                    If(Cadastro = crEnumTipoCadastro.crTCadFunc, " AND mteCandidato = 0", "") &
                    If(Pessoa = crEnumTipoPessoa.crTPessFisica, " AND mteCodPessoa IN (SELECT pffCodPessoa FROM PESSOA_FIS_FUNC)", "") &
                    If(Situacao = crEnumUltimaSituacao.crTUltSitAtiva, " AND mteCodPessoa IN (SELECT pffCodPessoa FROM PESSOA_FIS_FUNC WHERE pffDtRescisao IS NULL)", "") &
                    If(pMatricula Is Nothing, "", " AND mteNroMatrExterno = ?") & " ORDER BY mteNroMatrExterno"
                For Each sValor As String In {CR77LibLogin.HSIS.CodEmpresa, pMatricula}
                    If sValor IsNot Nothing Then cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(sValor)), sValor))
                Next
                Dim rs As ADODB.Recordset = cmd.Execute()
                Do While Not rs.EOF
                    oLinhas.Add({"" & rs.Fields(0).Value, "" & rs.Fields(1).Value, "" & rs.Fields(2).Value, "" & rs.Fields(3).Value, "" & rs.Fields(4).Value})
                    rs.MoveNext()
                Loop
            Catch ex As Exception
                RaiseEvent Erro(Err.Number, ex.Message, "CRMATR.Busca", 0)
                Exit Sub
            End Try
            Dim iEscolha As Integer = If(oLinhas.Count > 0, 0, -1)
            If pMatricula Is Nothing Then
                iEscolha = CRPLst80.DialogoLista.Escolhe(frQuadro.Text, {"Matrícula", "Nome", "Pessoa", "Agrupamento", "Filial"}, oLinhas, True)
                If iEscolha < 0 Then Exit Sub
            End If
            CR_Reset()
            txMatricula.Text = pMatricula
            If iEscolha >= 0 Then
                txMatricula.Text = oLinhas(iEscolha)(0)
                lbNome.Text = oLinhas(iEscolha)(1)
                CR_oCodPessoa = Val(oLinhas(iEscolha)(2))
                CR_oCodAgrupMatr = oLinhas(iEscolha)(3)
                CR_oNroFilial = Val(oLinhas(iEscolha)(4))
            End If
            txMatricula.Modified = False
            RaiseEvent Resposta(iEscolha >= 0)
        End Sub

    End Class

End Namespace
