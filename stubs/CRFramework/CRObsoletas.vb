' Stand-in for the vendor's CRObsoletas: the older list and grid helpers that some forms still call,
' written from their callers.
Public Module CRObsoletas

    ''' <summary>Lists "code - name" of the companies the user may use (all for level 0, else those of
    ''' his profiles' branches) and selects pCodEmpresa's.</summary>
    Public Sub CR_sCarregaEmpresasLstBox(ByVal pLista As Object, ByVal pUsuario As String, ByVal pNivel As Short, ByVal pCodEmpresa As String)
        Dim rs As ADODB.Recordset
        If pNivel = 0 Then
            rs = CR77Lib.fConsulta("SELECT empCodEmpresa, empRazaoSocial FROM EMPRESA ORDER BY empCodEmpresa")
        Else
            rs = CR77Lib.fConsulta("SELECT empCodEmpresa, empRazaoSocial FROM EMPRESA WHERE empCodEmpresa IN (SELECT PF.CodEmpresa FROM SIS_PERFIL_FILIAL PF, SIS_USUARIO_PERFIL UP" &
                                   " WHERE PF.CodPerfil = UP.CodPerfil AND UP.CodUsuario = ?) ORDER BY empCodEmpresa", UCase(pUsuario))
        End If
        sCarrega(pLista, rs, pCodEmpresa)
    End Sub

    ''' <summary>Lists "number - name" of the company's enabled branches; a user of level above 0 whose
    ''' profiles name branches of the company sees only those.</summary>
    Public Sub CR_sCarregaFiliaisLstBox(ByVal pLista As Object, ByVal pUsuario As String, ByVal pNivel As Short, ByVal pCodEmpresa As String)
        Dim sSql As String = "SELECT filNroFilial, filNomeFilial FROM FILIAL WHERE filCodEmpresa = ? AND (filHabilitado = 0 OR filHabilitado IS NULL)"
        Dim sPerfis As String = " FROM SIS_PERFIL_FILIAL PF, SIS_USUARIO_PERFIL UP WHERE PF.CodPerfil = UP.CodPerfil AND UP.CodUsuario = ? AND PF.CodEmpresa = ?"
        Dim rs As ADODB.Recordset
        If pNivel > 0 AndAlso Val(CR77Lib.fValor("SELECT COUNT(*)" & sPerfis, UCase(pUsuario), pCodEmpresa)) > 0 Then
            rs = CR77Lib.fConsulta(sSql & " AND filNroFilial IN (SELECT PF.NroFilial" & sPerfis & ") ORDER BY filNroFilial", pCodEmpresa, UCase(pUsuario), pCodEmpresa)
        Else
            rs = CR77Lib.fConsulta(sSql & " ORDER BY filNroFilial", pCodEmpresa)
        End If
        sCarrega(pLista, rs, Nothing)
    End Sub

    Private Sub sCarrega(ByVal pLista As Object, ByVal rs As ADODB.Recordset, ByVal pSelecionado As String)
        pLista.Clear()
        Do While Not rs.EOF
            pLista.AddItem(rs.Fields(0).Value & " - " & rs.Fields(1).Value)
            If pSelecionado IsNot Nothing AndAlso "" & rs.Fields(0).Value = pSelecionado Then pLista.Selected(pLista.ListCount - 1) = True
            rs.MoveNext()
        Loop
    End Sub

    ''' <summary>Empties every cell below the grid's title row; the number of rows stays.</summary>
    Public Sub CR_sLimpaGrid(ByVal pGrid As Object)
        For iLinha As Integer = 1 To pGrid.Rows - 1
            pGrid.Row = iLinha
            For iColuna As Integer = 0 To pGrid.Cols - 1
                pGrid.Col = iColuna
                pGrid.Text = ""
            Next
        Next
        If pGrid.Rows > 1 Then pGrid.Row = 1
        pGrid.Col = 0
    End Sub

End Module
