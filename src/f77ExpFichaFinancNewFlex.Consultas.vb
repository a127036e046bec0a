' Saves a query definition, its filter clauses and its export field list through the shared
' o76InformacaoAlvo object, and reads them back into the form's lists. sGravaConsulta writes the
' header, then clauses "01" to "10" from the list selections, clause 40 for the export fields and
' clause 41 for the mode. sMarcaOpcoes reads the clauses back in that same order and reselects
' matching entries. Before each fSalvaClausulaCons call, CodClausula and NroSegmento are set on
' the object, so those two properties must be assigned first. The list loaders and the fSel
' functions use the same "code - description" entry format.
Option Explicit On

Imports ADODB

Partial Class f77ExpFichaFinancNewFlex
  Inherits VBLibrary.VB6Form


  ' Na abertura deste form eh aberto o infor alvo. Definido como rateio de projeto/atividade???

  Sub sGravaConsulta()

    ' Param holds the pieces of one list entry split on "-". vParam and vFil hold the pieces that
    ' are stored.
    Dim Param() As String
    Dim iNroSegmento As Short
    Dim ii As Short
    Dim jj As Short
    Dim vParam As String
    Dim vFil As String


    vParam = ""
    vFil = ""

    With o76InformacaoAlvo

      .CodInfAlvo = TxCodigo.Text
      .Denominacao = TxNome.Text
      ' PropSentenca is also set to 1 in sMarcaOpcoes before the clauses are read back.
      .PropSentenca = 1

      'Salva Consulta
      .SalvaCons((iInclusao))

      'Percorre Todas Opcoes
      For ii = 1 To 10

        ' The segment counter restarts for each clause, so every clause numbers its rows from 1.
        ' For example, two selected companies become segments 1 and 2 of clause "01".
        iNroSegmento = 0

        If ii = 1 Then
          For jj = 0 To lstEmpresa.ListCount - 1
            If lstEmpresa.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "01"
              .NroSegmento = iNroSegmento
              ' Only the trimmed text before the first hyphen is stored, so "12 - Name" is saved
              ' as "12".
              Param = Split(Trim(lstEmpresa.List(jj)), "-")
              vParam = Trim(Param(0))

              .fSalvaClausulaCons(vParam)
            End If
          Next
        ElseIf ii = 2 Then
          For jj = 0 To LstSit.ListCount - 1
            If LstSit.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "02"
              .NroSegmento = iNroSegmento
              Param = Split(Trim(LstSit.List(jj)), "-")
              vParam = Trim(Param(0))

              .fSalvaClausulaCons(vParam)
            End If
          Next
        ElseIf ii = 3 Then
          For jj = 0 To LstMO.ListCount - 1
            If LstMO.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "03"
              .NroSegmento = iNroSegmento
              Param = Split(Trim(LstMO.List(jj)), "-")
              vParam = Trim(Param(0))

              .fSalvaClausulaCons(vParam)
            End If
          Next
        ElseIf ii = 4 Then
          For jj = 0 To lstFilial.ListCount - 1
            If lstFilial.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "04"
              .NroSegmento = iNroSegmento
              Param = Split(Trim(lstFilial.List(jj)), "-")
              ' Branch entries keep their first two hyphen-separated pieces, rejoined with "-" and
              ' not trimmed one by one. An entry with no hyphen makes Param(1) out of range.
              vParam = Param(0)
              vFil = Param(1)

              .fSalvaClausulaCons((vParam & "-" & vFil))
            End If
          Next
        ElseIf ii = 5 Then
          For jj = 0 To lstCargo.ListCount - 1
            If lstCargo.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "05"
              .NroSegmento = iNroSegmento
              Param = Split(Trim(lstCargo.List(jj)), "-")
              ' eh gravado o emp e o cargo, caso P_EmpCargo seja  000, nao e gravado a empresa
              ' para manter o funcionamento para arquivos ja parametrizados.
              If P_EmpCargo <> "000" Then
                vParam = Param(0)
                vFil = Param(1)            ' a filial contem o codigo do cargo, manter o mesmo nome
                .fSalvaClausulaCons((vParam & "-" & vFil))
              Else
                vParam = Trim(Param(0))
                .fSalvaClausulaCons((vParam))
              End If
            End If
          Next
        ElseIf ii = 6 Then
          For jj = 0 To lstLotac.ListCount - 1
            If lstLotac.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "06"
              .NroSegmento = iNroSegmento
              ' aqui precisa com empresa
              Param = Split(Trim(lstLotac.List(jj)), "-")
              ' eh gravado o emp e a lotacao, caso P_EmpLotac seja  000, nao e gravado a empresa
              ' para manter o funcionamento para arquivos ja parametrizados.
              If P_EmpLotac <> "000" Then
                vParam = Param(0)
                vFil = Param(1)
                .fSalvaClausulaCons((vParam & "-" & vFil))
              Else
                vParam = Trim(Param(0))
                .fSalvaClausulaCons((vParam))
              End If
            End If
          Next
        ElseIf ii = 7 Then
          For jj = 0 To lstTpPess.ListCount - 1
            If lstTpPess.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "07"
              .NroSegmento = iNroSegmento
              Param = Split(Trim(lstTpPess.List(jj)), "-")
              vParam = Param(0)

              .fSalvaClausulaCons(vParam)
            End If
          Next
        ElseIf ii = 8 Then
          For jj = 0 To lstTpFolha.ListCount - 1
            If lstTpFolha.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "08"
              .NroSegmento = iNroSegmento
              Param = Split(Trim(lstTpFolha.List(jj)), "-")
              vParam = Param(0)

              .fSalvaClausulaCons(vParam)
            End If
          Next
        ElseIf ii = 9 Then
          For jj = 0 To lstTime.ListCount - 1
            If lstTime.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "09"
              .NroSegmento = iNroSegmento
              Param = Split(Trim(lstTime.List(jj)), "-")
              vParam = Param(0)

              .fSalvaClausulaCons(vParam)
            End If
          Next
        ElseIf ii = 10 Then
          For jj = 0 To lstCodReceb.ListCount - 1
            If lstCodReceb.Selected(jj) Then
              iNroSegmento = CShort(iNroSegmento) + 1
              .CodClausula = "10"
              .NroSegmento = iNroSegmento
              Param = Split(Trim(lstCodReceb.List(jj)), "-")
              vParam = Param(0)

              .fSalvaClausulaCons(vParam)
            End If
          Next
        End If
      Next

      'gravar os campos para exportacao na clausula 40
      'o modo de exportacao e gravado na clausula 41 (0 => Modo Detalhe; 1 => Modo Estrutura)
      .CodClausula = Val("40")
      ' Every entry of lstCampos(1) is stored, not only selected ones. Segments follow list order,
      ' so the saved order is the display order.
      iNroSegmento = 0
      For jj = 0 To lstCampos(1).ListCount - 1
        iNroSegmento = CShort(iNroSegmento) + 1
        .NroSegmento = iNroSegmento

        ' ItemData holds the field's Indice, which sCarregaCampos assigns.
        vParam = Me.lstCampos(1).ItemData((jj))

        .fSalvaClausulaCons(vParam)
      Next
      ' The export mode is a single segment, "0" when OptMod(0) is chosen and "1" otherwise.
      .NroSegmento = 1
      .CodClausula = Val("41")
      .fSalvaClausulaCons(IIf(OptMod(0).Value, "0", "1"))
    End With


  End Sub


  ''' <summary>
  ''' Fills Grid with one row per saved query: a header in row 0 and data from row 1.
  ''' </summary>
  Sub sMontaGrid()

    Dim iConta As Short

    With Grid
      .Clear()
      .Cols = 2
      ' The starting row count is derived from the control height, for example 2350 / 235 = 10
      ' rows. Rows are added later as needed.
      .Rows = CInt(Grid.Height / 235)

      .ColWidth(0) = 1500
      .ColWidth(1) = 4500
      .Row = 0
      .Col = 0
      .Text = "Codigo"
      .Col = 1
      .Text = "Descrição"

      ' MontaSetCons starts the read. Retorno = 0 means a current record exists, and LeProximoCons
      ' moves to the next one.
      o76InformacaoAlvo.MontaSetCons()
      iConta = 0
      Do While o76InformacaoAlvo.Retorno = 0
        iConta = CShort(iConta) + 1

        .Row = iConta
        .Col = 0
        .Text = o76InformacaoAlvo.CodInfAlvo
        .Col = 1
        .Text = o76InformacaoAlvo.Denominacao

        ' Once the last row is filled, one more row is added, so the next record always has a free
        ' row.
        If iConta >= Grid.Rows - 1 Then
          Grid.Rows += 1
        End If

        o76InformacaoAlvo.LeProximoCons()

      Loop
    End With

  End Sub
  ''' <summary>
  ''' Reads the saved clauses of the query in TxCodConsulta and reselects list entries and fields.
  ''' The cursor only moves forward, one record per match. Stored segments must therefore appear in
  ''' the same order as the list entries, which holds when they were saved by sGravaConsulta.
  ''' </summary>
  Sub sMarcaOpcoes()

    Dim ii As Short
    Dim jj As Short
    Dim kk As Short
    Dim vMarcou As Boolean

    ' vMarcou becomes True once any company is reselected. The cargo and lotacao lists are only
    ' reloaded in that case.
    vMarcou = False
    With o76InformacaoAlvo
      .CodInfAlvo = TxCodConsulta.Text
      .PropSentenca = 1

      .BuscaClausulaCons(0)

      Do While .Retorno = 0
        ' Each pass over the ten clause blocks consumes the records that match in each block.
        ' Clause 40 and 41 records are then handled after block 10.
        For ii = 1 To 10
          If ii = 1 Then
            If Val(.CodClausula) < 40 Then
              For jj = 0 To lstEmpresa.ListCount - 1
                ' The stored text is compared with an equal-length prefix of each entry. Any entry
                ' that begins with the stored text is selected, and only while the current record
                ' is clause 1.
                If (.TextoSegmento = Microsoft.VisualBasic.Left((lstEmpresa.List(jj)), (Len(.TextoSegmento)))) And (Val(.CodClausula) = 1) Then
                  lstEmpresa.Selected(jj) = True
                  vMarcou = True
                  .LeProximoClausulaCons()
                End If
              Next
              ' Called after the company selections are restored, before the branch entries are
              ' matched.
              sListaFilial()
            End If
          ElseIf ii = 2 Then
            If Val(.CodClausula) < 40 Then
              For jj = 0 To LstSit.ListCount - 1
                If (.TextoSegmento = Microsoft.VisualBasic.Left((LstSit.List(jj)), (Len(.TextoSegmento)))) And (Val(.CodClausula) = 2) Then
                  LstSit.Selected(jj) = True

                  .LeProximoClausulaCons()
                End If
              Next
            End If
          ElseIf ii = 3 Then
            If Val(.CodClausula) < 40 Then
              For jj = 0 To LstMO.ListCount - 1
                If (.TextoSegmento = Microsoft.VisualBasic.Left((LstMO.List(jj)), (Len(.TextoSegmento)))) And (Val(.CodClausula) = 3) Then
                  LstMO.Selected(jj) = True
                  .LeProximoClausulaCons()
                End If
              Next
            End If
          ElseIf ii = 4 Then
            If Val(.CodClausula) < 40 Then
              For jj = 0 To lstFilial.ListCount - 1
                If (.TextoSegmento = Microsoft.VisualBasic.Left((lstFilial.List(jj)), (Len(.TextoSegmento)))) And (Val(.CodClausula) = 4) Then
                  lstFilial.Selected(jj) = True
                  .LeProximoClausulaCons()
                End If
              Next
            End If
          ElseIf ii = 5 Then
            ' The cargo list is rebuilt before matching only when a company was selected and
            ' P_EmpCargo is not "000". This mirrors the two storage formats in sGravaConsulta.
            If vMarcou And (P_EmpCargo <> "000") Then
              sListaCargo()
            End If
            If Val(.CodClausula) < 40 Then
              For jj = 0 To lstCargo.ListCount - 1
                If (.TextoSegmento = Microsoft.VisualBasic.Left((lstCargo.List(jj)), (Len(.TextoSegmento)))) And (Val(.CodClausula) = 5) Then
                  lstCargo.Selected(jj) = True
                  .LeProximoClausulaCons()
                End If
              Next
            End If
          ElseIf ii = 6 Then
            If vMarcou And (P_EmpLotac <> "000") Then
              sListaLotacao()
            End If
            If Val(.CodClausula) < 40 Then
              For jj = 0 To lstLotac.ListCount - 1
                If (.TextoSegmento = Microsoft.VisualBasic.Left((lstLotac.List(jj)), (Len(.TextoSegmento)))) And (Val(.CodClausula) = 6) Then
                  lstLotac.Selected(jj) = True
                  .LeProximoClausulaCons()
                End If
              Next
            End If
          ElseIf ii = 7 Then
            If Val(.CodClausula) < 40 Then
              For jj = 0 To lstTpPess.ListCount - 1
                If (.TextoSegmento = Microsoft.VisualBasic.Left((lstTpPess.List(jj)), (Len(.TextoSegmento)))) And (Val(.CodClausula) = 7) Then
                  lstTpPess.Selected(jj) = True
                  .LeProximoClausulaCons()
                End If
              Next
            End If
          ElseIf ii = 8 Then
            If Val(.CodClausula) < 40 Then
              For jj = 0 To lstTpFolha.ListCount - 1
                If (.TextoSegmento = Microsoft.VisualBasic.Left((lstTpFolha.List(jj)), Len(.TextoSegmento))) And (Val(.CodClausula) = 8) Then
                  lstTpFolha.Selected(jj) = True
                  .LeProximoClausulaCons()
                End If
              Next
            End If
          ElseIf ii = 9 Then
            If Val(.CodClausula) < 40 Then
              For jj = 0 To lstTime.ListCount - 1
                If (.TextoSegmento = Microsoft.VisualBasic.Left((lstTime.List(jj)), Len(.TextoSegmento))) And (Val(.CodClausula) = 9) Then
                  lstTime.Selected(jj) = True
                  .LeProximoClausulaCons()
                End If
              Next
            End If
          ElseIf ii = 10 Then
            If Val(.CodClausula) < 40 Then
              For jj = 0 To lstCodReceb.ListCount - 1
                If (.TextoSegmento = Microsoft.VisualBasic.Left((lstCodReceb.List(jj)), Len(.TextoSegmento))) And (Val(.CodClausula) = 10) Then
                  lstCodReceb.Selected(jj) = True
                  .LeProximoClausulaCons()
                End If
              Next
            End If
          End If

          ' After block 10, the current record must be clause 40 or 41. For example, a saved
          ' company that is no longer listed leaves the cursor on clause "01", which shows the
          ' error and stops loading.
          If ii = 10 Then
            Select Case Val(.CodClausula)
              Case 40
                'Campos
                kk = 0
                ' Each stored field code is searched over all available fields, so the saved
                ' order is kept. A field found is moved at once from lstCampos(0).
                Do While .Retorno = 0 And Val(.CodClausula) = 40
                  ' Each stored field code is looked up across the remaining available fields. A
                  ' field that is found is moved, so it cannot be matched twice.
                  For jj = 0 To lstCampos(0).ListCount - 1
                    If Val(.TextoSegmento) = Val(lstCampos(0).ItemData((jj))) Then
                      lstCampos(1).AddItem((lstCampos(0).List((jj))))
                      lstCampos(1).ItemData((lstCampos(1).NewIndex)) = lstCampos(0).ItemData((jj))
                      kk = CShort(kk) + 1
                      lstCampos(0).RemoveItem((jj))
                      Exit For
                    End If
                  Next
                  ' A stored field that is not offered in the list is skipped.
                  .LeProximoClausulaCons()
                Loop
                ' lfLoading is True only while OptMod is changed here.
                lfLoading = True
                ' Clause 41 directly follows the clause 40 records, so the mode is read here once
                ' the field loop stops on it.
                If Val(.CodClausula) = 41 Then
                  If Val(.TextoSegmento) = 0 Then
                    OptMod(0).Value = True
                  Else
                    OptMod(1).Value = True
                  End If
                End If
                lfLoading = False
                .LeProximoClausulaCons()
              ' This case is reached when no fields were saved, because sGravaConsulta writes no
              ' clause 40 rows for an empty lstCampos(1).
              Case 41
                lfLoading = True
                If Val(.TextoSegmento) = 0 Then
                  OptMod(0).Value = True
                Else
                  OptMod(1).Value = True
                End If
                lfLoading = False
                .LeProximoClausulaCons()
              Case Else
                MsgBox("Estrutura de filtros está inconsistente!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Aviso")
                Exit Sub
            End Select
          End If
        Next
      Loop
    End With

  End Sub

  ''' <summary>
  ''' Fills pObj from vEstruturaCampos starting at index 1. Entries with blank column names are
  ''' skipped, as are indices 24 and 25 when iRateioProjetoAtividade is 0, and 27 and 28 unless the
  ''' custom ID is "CST0027". For example, OrdemReal 5 with name "Nome" becomes "005 - Nome", and
  ''' ItemData gets the Indice.
  ''' </summary>
  Private Sub sCarregaCampos(ByRef pObj As Object)

    Dim ii As Short
    Dim iRetorno As Short

    On Error GoTo Trata_Erro

    pObj.Clear()

    For ii = 1 To UBound(vEstruturaCampos)
      If Trim(vEstruturaCampos(CInt(ii)).NomeColuna) <> "" Then

        If iRateioProjetoAtividade = 0 And (vEstruturaCampos(CInt(ii)).Indice = 24 Or vEstruturaCampos(CInt(ii)).Indice = 25) Then
          GoTo proximo
        End If

        'Campos 27 e 28 somente para a customizacao CST0027
        If HSIS.CustomID <> "CST0027" And (vEstruturaCampos(CInt(ii)).Indice = 27 Or vEstruturaCampos(CInt(ii)).Indice = 28) Then
          GoTo proximo
        End If

        pObj.AddItem((Format(vEstruturaCampos(CInt(ii)).OrdemReal, "000") & " - " & vEstruturaCampos(CInt(ii)).NomeColuna))
        pObj.ItemData((pObj.NewIndex)) = vEstruturaCampos(CInt(ii)).Indice

      End If
proximo:
    Next

Sai:
    MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    Exit Sub

Trata_Erro:

    iRetorno = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Sub: sCarregaCampos", 0)
    ' Choosing ignore continues with the next statement. Any other answer leaves through Sai.
    If iRetorno = vbIgnore Then Resume Next
    Resume Sai

  End Sub

  ''' <summary>
  ''' Rebuilds vTpPess as a 1-based array of the selected codes, and element 0 is not filled here.
  ''' With no selection, it ends with a single element. No return value is assigned.
  ''' </summary>
  Private Function fSelTpPess()

    Dim iTotal As Short
    Dim ii As Short

    'Declarado no inicio do modulo
    ReDim Preserve vTpPess(iTotal)

    If lstTpPess.SelCount > 0 Then
      For ii = 0 To lstTpPess.ListCount - 1
        If lstTpPess.Selected(ii) Then
          iTotal += 1
          ReDim Preserve vTpPess(iTotal)
          ' The code is the trimmed text before the first hyphen, so "3 - Name" gives "3". An
          ' entry with no hyphen makes the Mid length negative and raises an error.
          vTpPess(iTotal) = Trim(Mid(lstTpPess.List(ii), 1, InStr(lstTpPess.List(ii), "-") - 1))
        End If
      Next ii
    End If

  End Function

  ''' <summary>
  ''' Same pattern as fSelTpPess, filling vLotacao from the selected entries of lstLotac.
  ''' </summary>
  Private Function fSelLotacao()

    Dim iTotal As Short
    Dim ii As Short

    'Declarado no inicio do modulo
    ReDim Preserve vLotacao(iTotal)

    If lstLotac.SelCount > 0 Then
      For ii = 0 To lstLotac.ListCount - 1
        If lstLotac.Selected(ii) Then
          iTotal += 1
          ReDim Preserve vLotacao(iTotal)
          vLotacao(iTotal) = Trim(Mid(lstLotac.List(ii), 1, InStr(lstLotac.List(ii), "-") - 1))
        End If
      Next ii
    End If

  End Function

  ''' <summary>
  ''' Same pattern as fSelTpPess, filling vCargo from the selected entries of lstCargo.
  ''' </summary>
  Private Function fSelCargo()

    Dim iTotal As Short
    Dim ii As Short

    'Declarado no inicio do modulo
    ReDim Preserve vCargo(iTotal)

    If lstCargo.SelCount > 0 Then
      For ii = 0 To lstCargo.ListCount - 1
        If lstCargo.Selected(ii) Then
          iTotal += 1
          ReDim Preserve vCargo(iTotal)
          vCargo(iTotal) = Trim(Mid(lstCargo.List(ii), 1, InStr(lstCargo.List(ii), "-") - 1))
        End If
      Next ii
    End If

  End Function

  ''' <summary>
  ''' Fills vFilial from index 1 with each branch code converted to Short.
  ''' </summary>
  Private Function fSelFilial()

    Dim iTotal As Short
    Dim ii As Short

    'Declarado no inicio do modulo
    ReDim Preserve vFilial(iTotal)

    If lstFilial.SelCount > 0 Then
      For ii = 0 To lstFilial.ListCount - 1
        If lstFilial.Selected(ii) Then
          iTotal += 1
          ReDim Preserve vFilial(iTotal)
          vFilial(iTotal) = CShort(Mid(lstFilial.List(ii), 1, InStr(lstFilial.List(ii), "-") - 1))
        End If
      Next ii
    ElseIf oModObj.CR_TipoRestricao >= 2 Then
      For ii = 0 To lstFilial.ListCount - 1
        iTotal += 1
        ReDim Preserve vFilial(iTotal)
        vFilial(iTotal) = CShort(Mid(lstFilial.List(ii), 1, InStr(lstFilial.List(ii), "-") - 1))
      Next ii

    End If

  End Function

  ''' <summary>
  ''' Loads lstTpPess ordered by code, in the "code - description" format that sGravaConsulta and
  ''' fSelTpPess split on.
  ''' </summary>
  Private Sub sListaTpPess()

    Dim iRetorno As Short

    On Error GoTo Trata_Erro

    lstTpPess.Clear()

    Sql = "Select * from TIPO_PESSOA Order by tppCodTipoPessoa ASC"
    dsetaux = HSIS.BDConexao.Execute(Sql)

    Do While Not dsetaux.EOF

      lstTpPess.AddItem((dsetaux.Fields("tppCodTipoPessoa").Value & " - " & dsetaux.Fields("tppDenominacao").Value))
      dsetaux.MoveNext()

    Loop

Sai:
    ' Both the normal path and the error path pass through Sai, so the recordset is closed in
    ' either case.
    If Not dsetaux Is Nothing Then
      dsetaux.Close()
    End If

    dsetaux = Nothing

    Exit Sub

Trata_Erro:

    iRetorno = oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Carrega Tipos de Pessoas")
    If iRetorno = vbIgnore Then
      Resume Next
    End If
    Resume Sai

  End Sub

End Class
