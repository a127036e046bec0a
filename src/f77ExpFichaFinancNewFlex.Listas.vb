' Fills and manages the selection lists of a financial-record export form. It loads lotações,
' cargos, filiais, situações, mão de obra, receiving codes and teams from database tables into
' list boxes; the first three are filtered by the companies ticked in lstEmpresa. The form-level
' fields EmpSel, Sql and dsetaux carry the company IN-list, the query text and the open recordset
' between steps inside a loader, and every loader closes and releases dsetaux in its Sair block.
' Other handlers move or reorder entries between the two lstCampos lists, keep the break and skip
' checkboxes consistent, and clear selections.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient
Imports VBLibrary
Imports VBLibrary.VBRUN
Imports VBLibrary.VB_Compatibility

#End Region

Partial Friend Class f77ExpFichaFinancNewFlex
	Inherits VBLibrary.VB6Form
    '---------------------------------------------------------------------------------------
    ' Ficha Financeira abrangendo CodRedu e Ce em uma única ficha
    '---------------------------------------------------------------------------------------

    Private Sub sReMontagemListBox(ByRef pTipo As Short)
        ' Moves the single selected entry of lstCampos(1) one place up (pTipo 0) or down (pTipo
        ' 1). It copies every entry's text and ItemData into parallel arrays, swaps the selected
        ' slot with its neighbour, then rebuilds the list. Example: A, B, C with B selected and
        ' pTipo 0 swaps slots 0 and 1 and gives B, A, C.
        Dim I As Short
        Dim arrDesc() As String
        Dim arrCodigo() As Integer
        Dim sDescPrev As String

        Dim iDePara As Integer
        Dim bOK As Boolean

        sDescPrev = ""
        ' Zero or several selected entries make the move ambiguous, so nothing happens.
        If lstCampos(1).SelCount <> 1 Then
            Exit Sub
        End If

        ReDim arrDesc(0)
        ReDim arrCodigo(0)
        For I = 0 To lstCampos(1).ListCount - 1
            ReDim Preserve arrDesc(I)
            ReDim Preserve arrCodigo(I)
            arrDesc(I) = lstCampos(1).List(I)
            arrCodigo(I) = lstCampos(1).ItemData(I)
        Next

        ' Index of the last entry, used as the bound for moving down.
        Dim pListCount As Short = lstCampos(1).ListCount - 1
        For I = 0 To lstCampos(1).ListCount - 1
            If lstCampos(1).Selected(I) Then
                Select Case pTipo
                    'cima
                    Case 0
                        ' The top entry cannot go up, and the bottom entry cannot go down at 63.
                        ' In those cases bOK stays False and the list is left untouched.
                        If I <> 0 Then
                            sDescPrev = arrDesc(I - 1)
                            iDePara = arrCodigo(I - 1)

                            arrDesc(I - 1) = arrDesc(I)
                            arrCodigo(I - 1) = arrCodigo(I)

                            arrDesc(I) = sDescPrev
                            arrCodigo(I) = iDePara

                            bOK = True
                            ' Only one entry can be selected, so the scan stops after the first
                            ' swap.
                            Exit For
                        End If
                    'baixo
                    Case 1
                        If I < pListCount Then
                            sDescPrev = arrDesc(I + 1)
                            iDePara = arrCodigo(I + 1)

                            arrDesc(I + 1) = arrDesc(I)
                            arrCodigo(I + 1) = arrCodigo(I)

                            arrDesc(I) = sDescPrev
                            arrCodigo(I) = iDePara

                            bOK = True
                            Exit For
                        End If
                End Select
            End If
        Next

        ' The list is rebuilt only after a swap. ItemData is reattached through NewIndex so each
        ' code stays with its own text.
        If bOK Then
            lstCampos(1).Clear()
            For I = 0 To VB6ArrayMethods.UBound6(arrDesc, 1)
                lstCampos(1).AddItem(arrDesc(I))
                lstCampos(1).ItemData(lstCampos(1).NewIndex) = arrCodigo(I)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Loads enabled lotações (lotHabilitado=0) into lstLotac. When P_EmpLotac is not "000", the
    ''' query is limited to the companies ticked in lstEmpresa and each row is prefixed with its
    ''' company. Otherwise P_EmpLotac itself is the only company filter and the company column is
    ''' dropped.
    ''' </summary>
    Private Sub sListaLotacao()
        On Error GoTo Trata_Erro

        Dim Index As Short
        Dim iJ As Short

        If P_EmpLotac <> "000" Then
            EmpSel = ""
            LblLotacao.Caption = "Empresa - Código - Descrição"
            For iJ = 0 To lstEmpresa.ListCount - 1
                If lstEmpresa.Selected(iJ) Then
                    ' lstEmpresa.Text reflects the current ListIndex, so the entry must be made
                    ' current before its text is read.
                    lstEmpresa.ListIndex = iJ
                    'UPGRADE_WARNING: Atualizar 'EmpSel' pode gerar concatenações de cadeia de caracteres imprevisíveis. Clique aqui para obter Mais Informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="80724310-8D10-46C8-B89F-BE1F12D39638"'
                    EmpSel = EmpSel & "'" & Replace(VB.Trim(VB.Left(lstEmpresa.Text, VB.InStr(1, lstEmpresa.Text, "-") - 1)), "'", "''") & "',"
                End If
            Next

            ' With no company ticked, message 816 is shown and the first tab is brought forward.
            ' The exit happens before lstLotac.Clear, so the previous contents stay.
            If EmpSel = "" Then
                Index = CR77Lib.oErr.CR_Msg(816, vbOKOnly + vbCritical, "Crítica")
                SSTab1.Tab = 0
                Exit Sub
            End If
            ' Drops the trailing comma left by the loop, turning "'001','002'," into
            ' "'001','002'".
            EmpSel = VB.Left(EmpSel, VB6Methods.Len6(EmpSel) - 1)
        Else
            LblLotacao.Caption = "Código - Descrição"
            EmpSel = "'" & Replace(P_EmpLotac, "'", "''") & "'"
        End If
        lstLotac.Clear()
        Sql = "SELECT lotCodEmpresa, lotCodlotacao, lotDenominacao FROM LOTACAO"
        Sql = Sql & " WHERE lotCodEmpresa  in (" & EmpSel & ") AND lotHabilitado=0"
        Sql = Sql & " ORDER BY lotCodEmpresa, lotCodLotacao ASC"

        dsetaux = HSIS.BDConexao.Execute(Sql)
        Do While Not dsetaux.EOF
            If P_EmpLotac <> "000" Then
                ' The lotação code is trimmed and padded or cut to 17 characters so the
                ' descriptions line up in columns.
                lstLotac.AddItem(dsetaux.Fields("lotCodEmpresa").Value & " - " & VB.Left(VB.Trim(dsetaux.Fields("lotCodlotacao").Value) & Space(17), 17) & " - " & dsetaux.Fields("lotDenominacao").Value)
            Else
                lstLotac.AddItem(VB.Left(VB.Trim(dsetaux.Fields("lotCodlotacao").Value) & Space(17), 17) & " - " & dsetaux.Fields("lotDenominacao").Value)
            End If

            dsetaux.MoveNext()
        Loop
Sair:
        If Not dsetaux Is Nothing Then
            dsetaux.Close()
        End If
        dsetaux = Nothing
        Exit Sub

Trata_Erro:
        ' When the shared error handler returns 5, execution resumes at the statement after the
        ' failing one. Any other result jumps to Sair to close the recordset.
        Index = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carrega Lotações")
        If Index = 5 Then
            Resume Next
        End If
        Resume Sair

    End Sub

    ''' <summary>
    ''' Loads enabled cargos (Habilitado=0) into lstCargo. It follows the same company filtering and
    ''' label rules as sListaLotacao, but is driven by P_EmpCargo.
    ''' </summary>
    Private Sub sListaCargo()
        On Error GoTo Trata_Erro

        Dim Index As Short
        Dim iJ As Short

        If P_EmpCargo <> "000" Then
            EmpSel = ""
            LblCargos.Caption = "Empresa - Código - Descrição"
            For iJ = 0 To lstEmpresa.ListCount - 1
                If lstEmpresa.Selected(iJ) Then
                    lstEmpresa.ListIndex = iJ
                    'UPGRADE_WARNING: Atualizar 'EmpSel' pode gerar concatenações de cadeia de caracteres imprevisíveis. Clique aqui para obter Mais Informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="80724310-8D10-46C8-B89F-BE1F12D39638"'
                    EmpSel = EmpSel & "'" & Replace(VB.Trim(VB.Left(lstEmpresa.Text, VB.InStr(1, lstEmpresa.Text, "-") - 1)), "'", "''") & "',"
                End If
            Next

            If EmpSel = "" Then
                Index = CR77Lib.oErr.CR_Msg(816, vbOKOnly + vbCritical, "Crítica")
                SSTab1.Tab = 0
                Exit Sub
            End If
            EmpSel = VB.Left(EmpSel, VB6Methods.Len6(EmpSel) - 1)
        Else
            LblCargos.Caption = "Código - Descrição"
            EmpSel = "'" & Replace(P_EmpCargo, "'", "''") & "'"
        End If
        lstCargo.Clear()
        Sql = "Select CodEmpresa, CodCargo, Denominacao From CES_CARGO"
        Sql = Sql & " Where CodEmpresa in (" & EmpSel & ") AND Habilitado=0"
        Sql = Sql & " Order by CodEmpresa, CodCargo ASC"

        dsetaux = HSIS.BDConexao.Execute(Sql)
        Do While Not dsetaux.EOF
            If P_EmpCargo <> "000" Then
                ' The cargo code is padded or cut to 8 characters to keep the descriptions
                ' aligned.
                lstCargo.AddItem(dsetaux.Fields("CodEmpresa").Value & " - " & VB.Left(Trim(dsetaux.Fields("CodCargo").Value) & Space(8), 8) & " - " & dsetaux.Fields("Denominacao").Value)
            Else
                lstCargo.AddItem(VB.Left(Trim(dsetaux.Fields("CodCargo").Value) & Space(8), 8) & " - " & dsetaux.Fields("Denominacao").Value)
            End If
            dsetaux.MoveNext()
        Loop
Sair:
        If Not dsetaux Is Nothing Then
            dsetaux.Close()
        End If
        dsetaux = Nothing
        Exit Sub

Trata_Erro:
        Index = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carrega Cargos")
        If Index = 5 Then
            Resume Next
        End If
        Resume Sair
    End Sub

    ''' <summary>
    ''' Loads enabled filiais into lstFilial for the chosen companies. Unlike the other loaders,
    ''' there is no "000" shortcut: the company list always comes from lstEmpresa.
    ''' </summary>
    Private Sub sListaFilial()
        On Error GoTo Trata_Erro
        Dim Index As Short

        'UPGRADE_WARNING: Atualizar 'EmpSel' pode gerar concatenações de cadeia de caracteres imprevisíveis. Clique aqui para obter Mais Informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="80724310-8D10-46C8-B89F-BE1F12D39638"'
        EmpSel = ""
        Dim I As Short
        For I = 0 To lstEmpresa.ListCount - 1
            ' When CR_TipoRestricao is 2 or more, every lstEmpresa entry joins the filter whether
            ' ticked or not.
            If lstEmpresa.Selected(I) Or CR77Lib.oModObj.CR_TipoRestricao >= 2 Then
                lstEmpresa.ListIndex = I
                EmpSel = EmpSel & "'" & Replace(Trim(VB.Left(lstEmpresa.Text, InStr(1, lstEmpresa.Text, "-") - 1)), "'", "''") & "',"
            End If
        Next

        ' An empty company list shows message 816, returns to the first tab and leaves lstFilial
        ' as it was.
        If EmpSel = "" Then
            Index = CR77Lib.oErr.CR_Msg(816, vbOKOnly + vbCritical, "Crítica")
            SSTab1.Tab = 0
            Exit Sub
        End If
        EmpSel = VB.Left(EmpSel, VB6Methods.Len6(EmpSel) - 1)
        lstFilial.Clear()
        Sql = "SELECT DISTINCT F.filCodEmpresa,F.filNroFilial,F.filNomeFilial "
        ' Restricted users (level above 0 and restriction above 1) see only branches linked to a
        ' profile of their own user name. The name is upper-cased with quotes doubled. DISTINCT
        ' collapses rows that would repeat when several of the user's profiles share a branch.
        If (HSIS.UsrNivel > 0) And (CR77Lib.oModObj.CR_TipoRestricao > 1) Then
            Sql = Sql & " FROM FILIAL F,SIS_PERFIL_FILIAL PF"
            Sql = Sql & " WHERE F.filCodEmpresa = PF.CodEmpresa"
            Sql = Sql & " AND F.filNroFilial = PF.NroFilial"
            Sql = Sql & " AND F.filCodEmpresa  in (" & EmpSel & ")"
            ' A branch counts as enabled when filHabilitado is 0 or Null.
            Sql = Sql & " AND (F.filHabilitado = 0 OR F.filHabilitado Is Null) "
            Sql = Sql & " AND PF.CodPerfil IN "
            Sql = Sql & " (SELECT UP.CodPerfil FROM SIS_USUARIO_PERFIL UP"
            Sql = Sql & " WHERE UP.CodUsuario='" & Replace(UCase(HSIS.UsrNome), "'", "''") & "')"
        Else
            Sql = Sql & " FROM FILIAL F"
            Sql = Sql & " WHERE F.filCodEmpresa  in (" & EmpSel & ")"
            Sql = Sql & " AND (F.filHabilitado = 0 OR F.filHabilitado Is Null) "
        End If
        Sql = Sql & " ORDER BY F.filCodEmpresa, F.filNroFilial ASC"

        dsetaux = HSIS.BDConexao.Execute(Sql)
        Do While Not dsetaux.EOF
            ' The branch number is left-padded to 4 digits: 7 becomes "00007" and Right keeps
            ' "0007". Numbers with more than 4 digits keep only their last 4.
            lstFilial.AddItem(dsetaux.Fields("FilCodEmpresa").Value & " - " & Microsoft.VisualBasic.Right(CStr("0000" & dsetaux.Fields("FilNroFilial").Value), 4) & " - " & dsetaux.Fields("filNomeFilial").Value)

            dsetaux.MoveNext()
        Loop
Sair:
        If Not dsetaux Is Nothing Then
            dsetaux.Close()
        End If
        dsetaux = Nothing
        Exit Sub

Trata_Erro:
        Index = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carrega Filiais")
        If Index = 5 Then
            Resume Next
        End If
        Resume Sair

    End Sub

    ''' <summary>
    ''' Clears the given checked list and fills it with every SITUACAO row as "code - denominação",
    ''' ordered by cadCodDetAssunto. No enabled filter is applied.
    ''' </summary>
    Private Sub sCarregaSituacao(ByRef pCboSit As VBLibrary.VB6CheckedListBox)
        On Error GoTo Trata_Erro

        pCboSit.Clear()
        Sql = "Select * From SITUACAO   Order by cadCodDetAssunto ASC"
        dsetaux = HSIS.BDConexao.Execute(Sql)
        Dim Index As Short
        Do While Not dsetaux.EOF
            pCboSit.AddItem(dsetaux.Fields("cadCodDetAssunto").Value & " - " & dsetaux.Fields("cadDenominacao").Value)

            dsetaux.MoveNext()
        Loop
Sair:
        If Not dsetaux Is Nothing Then
            dsetaux.Close()
        End If
        dsetaux = Nothing

        Exit Sub

Trata_Erro:
        ' Errors go through the same resume-or-close pattern as the other loaders.
        Index = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carrega Situação")
        If Index = 5 Then
            Resume Next
        End If
        Resume Sair
    End Sub

    ''' <summary>
    ''' Clears and refills the given checked list from every MAOOBRA row, formatted and ordered like
    ''' the situação list.
    ''' </summary>
    Private Sub sCarregaMaoObra(ByRef pCboMO As VBLibrary.VB6CheckedListBox)
        On Error GoTo Trata_Erro

        pCboMO.Clear()
        Sql = "Select * From MAOOBRA   Order by cadCodDetAssunto ASC"
        dsetaux = HSIS.BDConexao.Execute(Sql)
        Dim Index As Short
        Do While Not dsetaux.EOF
            pCboMO.AddItem(dsetaux.Fields("cadCodDetAssunto").Value & " - " & dsetaux.Fields("cadDenominacao").Value)

            dsetaux.MoveNext()
        Loop
Sair:
        If Not dsetaux Is Nothing Then
            dsetaux.Close()
        End If
        dsetaux = Nothing

        Exit Sub
Trata_Erro:
        Index = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carrega Mão de Obra")
        If Index = 5 Then
            Resume Next
        End If
        Resume Sair
    End Sub

    ''' <summary>
    ''' Clears and refills the given checked list from every CODRECEB row, using the same "code -
    ''' denominação" format.
    ''' </summary>
    Private Sub sCarregaCodRecebimento(ByRef pCboCodRec As VBLibrary.VB6CheckedListBox)
        On Error GoTo Trata_Erro

        pCboCodRec.Clear()
        Sql = "Select * From CODRECEB  Order by cadCodDetAssunto ASC"
        dsetaux = HSIS.BDConexao.Execute(Sql)
        Dim Index As Short
        Do While Not dsetaux.EOF
            pCboCodRec.AddItem(dsetaux.Fields("cadCodDetAssunto").Value & " - " & dsetaux.Fields("cadDenominacao").Value)

            dsetaux.MoveNext()
        Loop
Sair:
        If Not dsetaux Is Nothing Then
            dsetaux.Close()
        End If
        dsetaux = Nothing

        Exit Sub

Trata_Erro:
        Index = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carrega Código de Recebimento")
        If Index = 5 Then
            Resume Next
        End If
        Resume Sair
    End Sub

    ''' <summary>
    ''' Clears and refills the given checked list with enabled teams from PROJETO_TIME (Habilitado 0
    ''' or Null), ordered by codTime.
    ''' </summary>
    Private Sub sCarregaTime(ByRef pCboTime As VBLibrary.VB6CheckedListBox)
        On Error GoTo Trata_Erro

        pCboTime.Clear()
        Sql = "Select * From PROJETO_TIME WHERE (Habilitado = 0 OR Habilitado Is Null)"
        Sql += " Order by codTime ASC"
        dsetaux = HSIS.BDConexao.Execute(Sql)
        Dim Index As Short
        Do While Not dsetaux.EOF
            pCboTime.AddItem(dsetaux.Fields("CodTime").Value & " - " & dsetaux.Fields("Denominacao").Value)

            dsetaux.MoveNext()
        Loop
Sair:
        If Not dsetaux Is Nothing Then
            dsetaux.Close()
        End If
        dsetaux = Nothing

        Exit Sub

Trata_Erro:
        Index = CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carrega Time")
        If Index = 5 Then
            Resume Next
        End If
        Resume Sair
    End Sub

    ''' <summary>
    ''' Ticking "skip branch" clears "skip lotação" and the reverse at 382, so at most one is
    ''' ticked. Both may still be unticked.
    ''' </summary>
    Private Sub chkDesprezaFilial_Click() Handles chkDesprezaFilial.Click
        If chkDesprezaFilial.Value = CheckBoxConstants.vbChecked Then
            chkDesprezaLotacao.Value = CheckBoxConstants.vbUnchecked
        End If
    End Sub

    Private Sub chkDesprezaLotacao_Click() Handles chkDesprezaLotacao.Click
        If chkDesprezaLotacao.Value = CheckBoxConstants.vbChecked Then
            chkDesprezaFilial.Value = CheckBoxConstants.vbUnchecked
        End If
    End Sub

    ''' <summary>
    ''' The four break options act as a radio group: ticking one clears the other three. If the user
    ''' unticks the current one and all four end up unticked, chkQuebraEFL is ticked again, so one
    ''' break is always chosen. The same rule is repeated in the three handlers below.
    ''' </summary>
    Private Sub chkQuebraE_Click() Handles chkQuebraE.Click
        If chkQuebraE.Value = CheckBoxConstants.vbChecked Then
            chkQuebraEFL.Value = CheckBoxConstants.vbUnchecked
            chkQuebraEF.Value = CheckBoxConstants.vbUnchecked
            chkQuebraEFG.Value = CheckBoxConstants.vbUnchecked
        End If

        If chkQuebraEFL.Value = CheckBoxConstants.vbUnchecked And chkQuebraEF.Value = CheckBoxConstants.vbUnchecked And chkQuebraE.Value = CheckBoxConstants.vbUnchecked And chkQuebraEFG.Value = CheckBoxConstants.vbUnchecked Then
            chkQuebraEFL.Value = CheckBoxConstants.vbChecked
        End If
    End Sub

    Private Sub chkQuebraEF_Click() Handles chkQuebraEF.Click
        If chkQuebraEF.Value = CheckBoxConstants.vbChecked Then
            chkQuebraEFL.Value = CheckBoxConstants.vbUnchecked
            chkQuebraE.Value = CheckBoxConstants.vbUnchecked
            chkQuebraEFG.Value = CheckBoxConstants.vbUnchecked
        End If

        If chkQuebraEFL.Value = CheckBoxConstants.vbUnchecked And chkQuebraEF.Value = CheckBoxConstants.vbUnchecked And chkQuebraE.Value = CheckBoxConstants.vbUnchecked And chkQuebraEFG.Value = CheckBoxConstants.vbUnchecked Then
            chkQuebraEFL.Value = CheckBoxConstants.vbChecked
        End If
    End Sub

    Private Sub chkQuebraEFG_Click() Handles chkQuebraEFG.Click
        If chkQuebraEFG.Value = CheckBoxConstants.vbChecked Then
            chkQuebraEFL.Value = CheckBoxConstants.vbUnchecked
            chkQuebraE.Value = CheckBoxConstants.vbUnchecked
            chkQuebraEF.Value = CheckBoxConstants.vbUnchecked
        End If

        If chkQuebraEFL.Value = CheckBoxConstants.vbUnchecked And chkQuebraEF.Value = CheckBoxConstants.vbUnchecked And chkQuebraE.Value = CheckBoxConstants.vbUnchecked And chkQuebraEFG.Value = CheckBoxConstants.vbUnchecked Then
            chkQuebraEFL.Value = CheckBoxConstants.vbChecked
        End If
    End Sub

    ''' <summary>
    ''' When chkQuebraEFL is unticked directly, the all-unticked check at 430 ticks it straight
    ''' back, so it cannot be turned off by clicking it alone.
    ''' </summary>
    Private Sub chkQuebraEFL_Click() Handles chkQuebraEFL.Click
        If chkQuebraEFL.Value = CheckBoxConstants.vbChecked Then
            chkQuebraEF.Value = CheckBoxConstants.vbUnchecked
            chkQuebraE.Value = CheckBoxConstants.vbUnchecked
            chkQuebraEFG.Value = CheckBoxConstants.vbUnchecked
        End If
        If chkQuebraEFL.Value = CheckBoxConstants.vbUnchecked And chkQuebraEF.Value = CheckBoxConstants.vbUnchecked And chkQuebraE.Value = CheckBoxConstants.vbUnchecked And chkQuebraEFG.Value = CheckBoxConstants.vbUnchecked Then
            chkQuebraEFL.Value = CheckBoxConstants.vbChecked
        End If
    End Sub

    ''' <summary>
    ''' The button index is passed through as the direction: 0 moves up, 1 moves down.
    ''' </summary>
    Private Sub cmdCimaOuBaixo_Click(ByRef Index As Short)
        sReMontagemListBox(Index)
    End Sub

    Private Sub cmdAdicionaOuRemove_Click(ByRef Index As Short)
        Dim I As Short
        Dim iDestino As Short
        Dim iUltimo As Short

        If lstCampos(Index).SelCount < 1 Then
            Exit Sub
        End If

        If Index = 0 Then
            iDestino = 1
        Else
            iDestino = 0
        End If

        iUltimo = lstCampos(Index).ListCount - 1
        ' A While loop is used because the upper bound shrinks as entries are removed.
        Do While I <= iUltimo
            If lstCampos(Index).Selected(I) Then

                lstCampos(iDestino).AddItem(lstCampos(Index).List(I))
                lstCampos(iDestino).ItemData(lstCampos(iDestino).NewIndex) = lstCampos(Index).ItemData(I)

                lstCampos(Index).RemoveItem(I)

                I = I - 1
                iUltimo = iUltimo - 1
                'Correção do Bug de posição
                'Inclusão do sinal de menos, pois o ListaCount estava pulando 1 posição.
            End If
            I = I + 1
        Loop
    End Sub

    ''' <summary>
    ''' Deselects every receiving-code entry; the three handlers below do the same for cargos,
    ''' companies and branches.
    ''' </summary>
    Private Sub cmdDesmCodRecebTodos_Click() Handles cmdDesmCodRecebTodos.Click
        Dim Index As Short
        For Index = 0 To lstCodReceb.ListCount - 1
            lstCodReceb.Selected(Index) = False
        Next Index
    End Sub

    Private Sub cmdDesmCrgTodos_Click() Handles cmdDesmCrgTodos.Click
        Dim Index As Short
        For Index = 0 To lstCargo.ListCount - 1
            lstCargo.Selected(Index) = False
        Next Index
    End Sub

    Private Sub cmdDesmEmpTodos_Click() Handles cmdDesmEmpTodos.Click
        Dim Index As Short
        For Index = 0 To lstEmpresa.ListCount - 1
            lstEmpresa.Selected(Index) = False
        Next Index
    End Sub

    ''' <summary>
    ''' Clearing the branch selection leaves the list contents intact; only the selection flags are
    ''' reset.
    ''' </summary>
    Private Sub cmdDesmFilTodos_Click() Handles cmdDesmFilTodos.Click
        Dim Index As Short
        For Index = 0 To lstFilial.ListCount - 1
            lstFilial.Selected(Index) = False
        Next Index
    End Sub

End Class
