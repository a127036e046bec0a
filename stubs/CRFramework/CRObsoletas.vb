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

    ''' <summary>Lists "company - branch - name" of the enabled branches of pCodEmpresa, one code or a
    ''' quoted list such as '001','002'; a user of level above 0 whose profiles name branches of a
    ''' company sees only those of that company.</summary>
    Public Sub CR_sCarregaFiliaisLstBox(ByVal pLista As Object, ByVal pUsuario As String, ByVal pNivel As Short, ByVal pCodEmpresa As String)
        Dim vValores As New List(Of Object)(Split(Replace(pCodEmpresa, "'", ""), ","))
        Dim sSql As String = "SELECT filCodEmpresa, filNroFilial, filNomeFilial FROM FILIAL F WHERE filCodEmpresa IN (" &
                             Mid(Replace(Space(vValores.Count), " ", ",?"), 2) & ") AND (filHabilitado = 0 OR filHabilitado IS NULL)"
        If pNivel > 0 Then
            Dim sPerfis As String = " FROM SIS_PERFIL_FILIAL PF, SIS_USUARIO_PERFIL UP WHERE PF.CodPerfil = UP.CodPerfil AND UP.CodUsuario = ? AND PF.CodEmpresa = F.filCodEmpresa"
            sSql &= " AND (NOT EXISTS (SELECT 1" & sPerfis & ") OR filNroFilial IN (SELECT PF.NroFilial" & sPerfis & "))"
            vValores.Add(UCase(pUsuario))
            vValores.Add(UCase(pUsuario))
        End If
        sCarrega(pLista, CR77Lib.fConsulta(sSql & " ORDER BY filCodEmpresa, filNroFilial", vValores.ToArray()), Nothing)
    End Sub

    Private Sub sCarrega(ByVal pLista As Object, ByVal rs As ADODB.Recordset, ByVal pSelecionado As String)
        pLista.Clear()
        Do While Not rs.EOF
            Dim sItem As String = "" & rs.Fields(0).Value
            For i As Integer = 1 To rs.Fields.Count - 1
                sItem &= " - " & rs.Fields(i).Value
            Next
            pLista.AddItem(sItem)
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
