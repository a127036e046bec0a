' Stand-in for the vendor's CRPLst80: the pick list (PL) that the forms place on themselves and open
' with Ativa, written from its callers. It lists Campo1..Campo4 of the rows of "SELECT ... FROM " & Sql
' & SqlOrdCod (or SqlOrdAlfa), lets the user choose one and hands the chosen values back in
' Retorno1..Retorno3 through Change(Indice, True); Change(Indice, False) when the user gives up,
' TrapError when the query fails.
Namespace CRPLst80

    ''' <summary>Which kind of list: the plain ones name their columns; the others imply them.</summary>
    Public Enum crEnumTipoPickList
        cr_enum_pl_simples = 0
        crPickSimples = 0
        crPLPadrao = 0
        crTipoPadrao = 0
        PL_Normal = 0
        plSemDefinicao = 0
        ptpNenhum = 0
        crEnumTpPickListTable = 0
        CRI_Caracter = 0
        crPickList = 0
        crPickOdbc = 0
        crPLSql = 0
        crPLstTipoCheck = 0
        crTipoNome = 0
        crTPLStControl = 0
        PL_COD_ALFA = 0
        plListViewReport = 0
        crPL_Cascata = 0
        veiColParaCodigo = 0
        ' A characteristic table (TIPOSAL, MAOOBRA, SITUACAO ...): code and name are cadCodDetAssunto
        ' and cadDenominacao, as the program's own queries read them.
        ptpTabela = 1
        CRI_Numerico = 1
        ' The company's lotações (CodEmpresa), enabled ones only.
        crPLLotacao = 2
        ' External matrículas: number and name.
        CRI_MatrExt = 3
    End Enum

    Public Class PL
        Inherits VBLibrary.VB6UserControl

        Public Event Change(ByVal Indice As Short, ByVal Status As Boolean)
        Public Event TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String)

        ' VB6's persistent drawing: the designers set it, Windows Forms draws without it.
        Public AutoRedraw As Boolean
        Public DBClasse As Short
        Public DBConexao As ADODB.Connection
        Public Tipo As crEnumTipoPickList
        Public Indice As Short
        Public Titulo As String = ""
        Public TituloCol1 As String = ""
        Public TituloCol2 As String = ""
        Public TituloCol3 As String = ""
        Public Campo1 As String = ""
        Public Campo2 As String = ""
        Public Campo3 As String = ""
        Public Campo4 As String = ""
        Public Sql As String = ""
        Public SqlOrdCod As String = ""
        Public SqlOrdAlfa As String = ""
        Public CodEmpresa As String = ""
        Public NroFilial As Object
        Public Restricao As Object
        Public UserGrupo As Object
        Public UserID As String = ""
        Public Retorno1 As String = ""
        Public Retorno2 As String = ""
        Public Retorno3 As String = ""

        ''' <summary>Queries, shows the list and raises Change with the choice; the query's own
        ''' properties are cleared afterwards, so each call states its own.</summary>
        Public Sub Ativa()
            Dim oCampos As New List(Of String)
            Dim rs As ADODB.Recordset
            Dim iEscolha As Integer
            Try
                Select Case Tipo
                    Case crEnumTipoPickList.ptpTabela
                        If Campo1 = "" Then Campo1 = "cadCodDetAssunto" : Campo2 = "cadDenominacao"
                    Case crEnumTipoPickList.crPLLotacao
                        If Campo1 = "" Then Campo1 = "lotCodLotacao" : Campo2 = "lotDenominacao"
                    Case crEnumTipoPickList.CRI_MatrExt
                        If Campo1 = "" Then Campo1 = "mteNroMatrExterno" : Campo2 = "mteNomeExtenso"
                End Select
                For Each sCampo As String In {Campo1, Campo2, Campo3, Campo4}
                    If Trim(sCampo) <> "" Then oCampos.Add(sCampo)
                Next
                Dim oCnx As ADODB.Connection = If(DBConexao, CR77LibLogin.HSIS.BDConexao)
                Dim sSelect As String = "SELECT " & String.Join(", ", oCampos) & " FROM "
                If Tipo = crEnumTipoPickList.crPLLotacao And Sql = "" Then
                    Dim cmd As New ADODB.Command
                    cmd.ActiveConnection = oCnx
                    cmd.CommandText = sSelect & "LOTACAO WHERE lotCodEmpresa = ? AND (lotHabilitado = 0 OR lotHabilitado IS NULL) ORDER BY lotCodLotacao"
                    cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(CodEmpresa)), CodEmpresa))
                    rs = cmd.Execute()
                Else
                    rs = oCnx.Execute(sSelect & Sql & " " & If(SqlOrdCod <> "", SqlOrdCod, SqlOrdAlfa))
                End If
                Dim oLinhas As New List(Of String())
                Do While Not rs.EOF
                    Dim sLinha(oCampos.Count - 1) As String
                    For i As Integer = 0 To oCampos.Count - 1
                        sLinha(i) = "" & rs.Fields(i).Value
                    Next
                    oLinhas.Add(sLinha)
                    rs.MoveNext()
                Loop
                Dim sTitulos() As String = {If(TituloCol1 <> "", TituloCol1, "Código"), If(TituloCol2 <> "", TituloCol2, "Denominação"), TituloCol3, ""}
                iEscolha = DialogoLista.Escolhe(Titulo, sTitulos, oLinhas, SqlOrdAlfa <> "")
                If iEscolha >= 0 Then
                    Dim sEscolha() As String = oLinhas(iEscolha)
                    Retorno1 = sEscolha(0)
                    Retorno2 = If(sEscolha.Length > 1, sEscolha(1), "")
                    Retorno3 = If(sEscolha.Length > 2, sEscolha(2), "")
                End If
            Catch ex As Exception
                iEscolha = -2
                RaiseEvent TrapError(0, Err.Number, ex.Message, "PL.Ativa")
            Finally
                Campo1 = "" : Campo2 = "" : Campo3 = "" : Campo4 = ""
                TituloCol1 = "" : TituloCol2 = "" : TituloCol3 = ""
                Sql = "" : SqlOrdCod = "" : SqlOrdAlfa = ""
            End Try
            If iEscolha > -2 Then RaiseEvent Change(Indice, iEscolha >= 0)
        End Sub

    End Class

    ''' <summary>The modal list of the pick list and of the employee selector.</summary>
    Friend Class DialogoLista
        Inherits Form

        Friend ReadOnly Lista As New ListView

        ''' <summary>The index of the chosen row, -1 when the user gives up. With pAlfa the user may
        ''' sort by the name column.</summary>
        Friend Shared Function Escolhe(ByVal pTitulo As String, ByVal pColunas() As String, ByVal pLinhas As List(Of String()), ByVal pAlfa As Boolean) As Integer
            Using dlg As New DialogoLista(pTitulo, pColunas, pLinhas, pAlfa)
                If dlg.ShowDialog() <> DialogResult.OK Or dlg.Lista.SelectedItems.Count = 0 Then Return -1
                Return CInt(dlg.Lista.SelectedItems(0).Tag)
            End Using
        End Function

        Private Sub New(ByVal pTitulo As String, ByVal pColunas() As String, ByVal pLinhas As List(Of String()), ByVal pAlfa As Boolean)
            Text = pTitulo
            Size = New Size(520, 420)
            StartPosition = FormStartPosition.CenterScreen
            MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
            Lista.View = View.Details
            Lista.FullRowSelect = True
            Lista.MultiSelect = False
            Lista.HideSelection = False
            Lista.Dock = DockStyle.Fill
            Dim iColunas As Integer = If(pLinhas.Count > 0, pLinhas(0).Length, 2)
            For i As Integer = 0 To iColunas - 1
                Lista.Columns.Add(If(i < pColunas.Length, pColunas(i), ""), If(i = 1, 320, 110))
            Next
            For i As Integer = 0 To pLinhas.Count - 1
                Dim oItem As New ListViewItem(pLinhas(i))
                oItem.Tag = i
                Lista.Items.Add(oItem)
            Next
            If Lista.Items.Count > 0 Then Lista.Items(0).Selected = True
            If pAlfa Then AddHandler Lista.ColumnClick, Sub(s, e) Lista.ListViewItemSorter = New Ordem(e.Column)
            AddHandler Lista.DoubleClick, Sub(s, e) DialogResult = DialogResult.OK
            Dim oBotoes As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
            Dim cmdCancela As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel}
            Dim cmdOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            oBotoes.Controls.AddRange({cmdCancela, cmdOK})
            Controls.Add(Lista)
            Controls.Add(oBotoes)
            AcceptButton = cmdOK
            CancelButton = cmdCancela
        End Sub

        Private Class Ordem
            Implements IComparer
            Private ReadOnly mColuna As Integer
            Friend Sub New(ByVal pColuna As Integer)
                mColuna = pColuna
            End Sub
            Private Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
                Return String.Compare(CType(x, ListViewItem).SubItems(mColuna).Text, CType(y, ListViewItem).SubItems(mColuna).Text, True)
            End Function
        End Class

    End Class

End Namespace
