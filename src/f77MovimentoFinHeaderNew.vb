' Looks up a payment-form code for a company and payment-species pair through a joined SQL query,
' returning an empty string when nothing matches. Clicking the list disables export and calls
' CmdBusca_Click, and while iCtrlExp is 1 focusing the list warns that the export window must be
' closed first.
Imports VBLibrary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f77MovimentoFinHeaderNew
	Inherits VBLibrary.VB6Form
    Dim X As Short
    Private iCtrlExp As Short
    Private idAltStatus As Boolean

    Private Function fGetCodFormaPagto(ByVal pCodEmp As String, ByVal pCodEspPagto As String) As String
        Dim sSql As String = ""
        Dim rsTmp As ADODB.Recordset
        On Error GoTo L1
        ' Doubling single quotes keeps the values inside their SQL string literals.
        sSql = "SELECT * FROM FIN_ESPECIE_PAGTO, EMPRESA_DESCRITOR WHERE dcrCodEmpresa = '" & Replace(pCodEmp, "'", "''") & "'"
        sSql = sSql & " and dcrCodEmpPlnContbl = CodEmpresa"
        sSql = sSql & " and CodEspecie = '" & Replace(pCodEspPagto, "'", "''") & "'"
        rsTmp = HSIS.BDConexao.Execute(sSql)
        If rsTmp.EOF Then
            fGetCodFormaPagto = ""
        Else
            fGetCodFormaPagto = rsTmp.Fields("CodFormaPagto").Value
        End If
L0:
        ' Both the success path and the error path reach this cleanup, the latter through Resume
        ' L0.
        If Not (rsTmp Is Nothing) Then rsTmp.Close()
        rsTmp = Nothing
        sSql = ""
        Exit Function
L1:     fGetCodFormaPagto = ""
        Resume L0
    End Function

    Private Sub CbLista_Click() Handles CbLista.Click
        ' Export is disabled before the new search runs.
        cmdExportacao.Enabled = False
        Call CmdBusca_Click()
    End Sub

    Private Sub CbLista_GotFocus() Handles CbLista.GotFocus
        If iCtrlExp = 1 Then
            VB6Methods.MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
        End If
    End Sub
End Class
