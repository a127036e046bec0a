' Handles the form's events and writes the integration title records. Form_Load binds the header,
' detail and other data objects to the HSIS connection, sizes the two grids and reads default
' parameters; the list, grid and picklist handlers then collect companies, branches and sheets.
' GravaHeader fills oMovFHea from the current dsetEP row plus shared module state (DataChave,
' HoraChave, lsDtCompet, NroSeqTitulo, F_TrRubSubGrupo) and saves it, while GravaDetalhe saves
' oMovFDet as the caller filled it. CR77Lib.I_ProcGeracaoAtivo is raised on load and lowered on
' unload, so each open form counts once.
Imports VBLibrary

Partial Class f77GeraIntegracaoCPagarNew
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Saves oMovFDet with whatever fields the caller already set, calling BuscaChave before
    ''' Salva(1), the same order GravaHeader uses for the header.
    ''' </summary>
    Private Sub GravaDetalhe()
        With oMovFDet
            .BuscaChave()
            .Salva(1)
        End With
    End Sub

    ''' <summary>
    ''' Writes one header only when NroLinha is non-zero. Afterwards it clears NroLinha and
    ''' ValorTotTit through ByRef, so the caller's line count and running total start again for the
    ''' next title.
    ''' </summary>
    Private Sub GravaHeader(ByRef NroLinha As Integer, ByRef sCodEmp As String, ByRef iFilContrl As String, ByRef sEmpContrl As String, ByRef sCodPatrAfetacao As String, ByRef dtVctoAjustado As String, ByRef ValorTotTit As String)


        Dim LsConteudoX As String

        If NroLinha <> 0 Then

            With oMovFHea
                .ID_DATA_GERACAO = DataChave
                .ID_HORA_GERACAO = HoraChave
                .ID_EMP_CODIGO_HUMANUS = sCodEmp
                .ID_EMP_RAZAO_SOC_HUMANUS = HSIS.NomeEmpresa

                ' The parameter value comes back in LsConteudoX, which is reused for each lookup.
                ' Each value is cut with Left to its header field width (4, 70 and 30 characters).
                CR77Lib.oFAD.CR_fGetParamGEF(1, sCodEmp, 0, 40, LsConteudoX)

                .ID_EMP_COD_FIN_CONTABIL = Microsoft.VisualBasic.Left(LsConteudoX, 4)
                CR77Lib.oFAD.CR_fGetParamGEF(1, sCodEmp, 0, 42, LsConteudoX)
                .ID_EMP_RAZAO_SOC_FIN_CONT = Microsoft.VisualBasic.Left(LsConteudoX, 70)
                CR77Lib.oFAD.CR_fGetParamGEF(1, sCodEmp, 0, 41, LsConteudoX)

                .ID_EMP_SUP_FIN_CONTABIL = Microsoft.VisualBasic.Left(LsConteudoX, 30)


                ' Branch data is filled when GeracaoTitulo is 2 or GeraHeader is 1, 2 or 3.
                ' Otherwise the branch code is "0" and its texts are empty.
                If dsetEP.Fields("GeracaoTitulo").Value = 2 Or dsetEP.Fields("GeraHeader").Value = 1 Or _
                    dsetEP.Fields("GeraHeader").Value = 2 Or dsetEP.Fields("GeraHeader").Value = 3 Then

                    .ID_FILIAL_CODIGO_HUMANUS = iFilContrl
                    ' The company is set to sEmpContrl before the name lookup, while the GEF
                    ' parameters below still use sCodEmp. CShort needs iFilContrl to hold a
                    ' numeric string.
                    CR77Lib.oModObj.CR_CodEmpresa = sEmpContrl
                    .ID_FILIAL_DENOMINACAO_HUMANUS = CR77Lib.oModObj.CR_fGetNomeFilial(iFilContrl)
                    CR77Lib.oFAD.CR_fGetParamGEF(2, sCodEmp, CShort(iFilContrl), 80, LsConteudoX)
                    .ID_FILIAL_COD_FIN_CONTABIL = Microsoft.VisualBasic.Left(LsConteudoX, 17)
                    CR77Lib.oFAD.CR_fGetParamGEF(2, sCodEmp, CShort(iFilContrl), 81, LsConteudoX)
                    .ID_FILIAL_SUP_FIN_CONTABIL = Microsoft.VisualBasic.Left(LsConteudoX, 30)

                Else
                    .ID_FILIAL_CODIGO_HUMANUS = "0"
                    .ID_FILIAL_DENOMINACAO_HUMANUS = ""

                    .ID_FILIAL_COD_FIN_CONTABIL = ""
                    .ID_FILIAL_SUP_FIN_CONTABIL = ""

                End If

                ' Swaps the two four-character halves of lsDtCompet around a slash, e.g.
                ' "11112222" becomes "2222/1111".
                .ID_COMPETENCIA = Microsoft.VisualBasic.Mid(lsDtCompet, 5, 4) & "/" & Microsoft.VisualBasic.Mid(lsDtCompet, 1, 4)

                ' F_TrRubSubGrupo is read once in Form_Load. When set, the species comes from the
                ' current dsettrb row's subgroup and its name from the rubric lookup under "000";
                ' otherwise both come from dsetEP.
                If F_TrRubSubGrupo Then
                    .ID_ESPECIE_PAGAMENTO = dsettrb.Fields("cttCodSubGrupo").Value
                    .ID_ESPECIE_PAGAMENTO_DENOM = CR77Lib.oModObj.CR_fGetRubNome("000", dsettrb.Fields("cttCodSubGrupo").Value)
                Else
                    .ID_ESPECIE_PAGAMENTO = dsetEP.Fields("CodEspecie").Value
                    .ID_ESPECIE_PAGAMENTO_DENOM = dsetEP.Fields("Denominacao").Value
                End If

                ' Concatenating with "" turns a DBNull field into an empty string instead of
                ' failing.
                .ID_SIGLA_AREA = "" & dsetEP.Fields("CodSiglaAreaGeradora").Value
                .ID_SIGLA_PAGAMENTO = "" & dsetEP.Fields("CodSiglaPagto").Value

                ' NroSeqTitulo is shared across calls and incremented before use, so each saved
                ' header gets the next number; ID_INVOICE below repeats it.
                NroSeqTitulo += 1
                .ID_TITULO = NroSeqTitulo
                .ID_SERIE = "" & dsetEP.Fields("CodSeriePagto").Value
                .ID_CALENDARIO = ""
                .ID_CALENDARIO_DENOMINACAO = ""

                ' Null or zero days leave both flout fields blank. Otherwise the days are copied
                ' and the sign is "+" when SinalFlout is 0, else "-". For example, 3 days with
                ' SinalFlout 1 gives "3" and "-".
                If IsDBNull(dsetEP.Fields("NroDiasFlout").Value) Then
                    .ID_FLOUT = ""
                    .ID_FLOUT_SINAL = ""
                Else
                    If dsetEP.Fields("NroDiasFlout").Value = 0 Then
                        .ID_FLOUT = ""
                        .ID_FLOUT_SINAL = ""

                    Else
                        .ID_FLOUT = dsetEP.Fields("NroDiasFlout").Value
                        If dsetEP.Fields("SinalFlout").Value = 0 Then
                            .ID_FLOUT_SINAL = "+"
                        Else
                            .ID_FLOUT_SINAL = "-"
                        End If
                    End If

                End If
                ' PagtoTitulo 0 maps to "A"; any other value maps to "P".
                If dsetEP.Fields("PagtoTitulo").Value = 0 Then
                    .ID_FLOUT_A_P = "A"
                Else
                    .ID_FLOUT_A_P = "P"
                End If

                .ID_NATUREZA_DESPESA = dsetEP.Fields("CodNatDespesa").Value
                .ID_NATUREZA_DESPESA_DENOM = CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_NATDESPESA", dsetEP.Fields("CodNatDespesa").Value)
                .ID_DATA_EMISSAO = DataChave

                .ID_PATR_AFETACAO_CODIGO = sCodPatrAfetacao
                .ID_DATA_VENCIMENTO = dtVctoAjustado
                .ID_INVOICE = .ID_TITULO
                .ID_STATUS_TITULO = "" & dsetEP.Fields("CodStatusPagto").Value
                .ID_VALOR_TOTAL_TITULO = CR77Lib.oLib.CR_fFormataValor(ValorTotTit)
                .ID_TEXTO_ERRO = ""
                .ID_DATA_SYSTEM = DataChave
                ' A null attachment flag defaults to "0".
                If IsDBNull(dsetEP.Fields("IdAnexoSimNaoDoc").Value) Then
                    .ID_ANEXO_SIM_NAO_DOC = "0"
                Else
                    .ID_ANEXO_SIM_NAO_DOC = dsetEP.Fields("IdAnexoSimNaoDoc").Value
                End If

                .BuscaChave()
                .Salva(1)

            End With
            NroLinha = 0
            ' ValorTotTit is a String, so this stores "0".
            ValorTotTit = 0
        End If
    End Sub

    ''' <summary>
    ''' Configures the shared picklist PL1 for the button index and opens it; the choice comes back
    ''' in PL1_Change with the same Indice. The hourglass set here is reset in PL1_Change or
    ''' PL1_TrapError. Indices other than 0, 1 and 3 open PL1 with only the connection and type set.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        PL1.Tipo = CRPLst80.crEnumTipoPickList.crPickList
        PL1.Indice = Index
        Select Case Index
            Case 0
                PL1.Titulo = "Tipos de Plano de Contas"
                PL1.Campo1 = "tplCodPlanoContas"
                PL1.Campo2 = "tplDenominacao"
                ' Only plans whose tplHabilitado is 0 or null are listed.
                PL1.Sql = "TIPO_PLANO WHERE tplCodEmpresa='" & P_EmpPlnContbl & "'" & _
                    " AND (tplHabilitado = 0 OR tplHabilitado Is Null)" '22/09/04
                PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
            Case 1
                PL1.Titulo = "Grupos de Rubricas"
                PL1.Campo1 = "grpCodGrupo"
                PL1.Campo2 = "grpDenominacao"
                PL1.Sql = "GRUPO WHERE grpCodEmpresa='" & P_EmpRubrica & "'"
                PL1.SqlOrdCod = "ORDER BY grpCodGrupo ASC"
            Case 3 'Grupos de Centro de Custo
                PL1.Titulo = "Grupos"
                PL1.TituloCol1 = "Grupo"
                PL1.TituloCol2 = "Empresa"
                ' The "Distinct" prefix on the first column makes the picklist return unique
                ' group/company pairs. This case sets no ordering clause.
                PL1.Campo1 = "Distinct cstccuGrupo"
                PL1.Campo2 = "cstccuCodEmpresa"
                PL1.Sql = "CST_CENTRO_CUSTO_GRUPO Where cstccuCodEmpresa = '" & P_EmpCCusto & "'"

        End Select
        PL1.Ativa()
    End Sub

    Private Sub cmdSelEmpTodos_Click() Handles cmdSelEmpTodos.Click
        Dim cont As Short

        ' The list is hidden while every item is selected and shown again afterwards, so it
        ' repaints once rather than per item.
        With lstEmpresa
            .Visible = False
            For cont = 0 To .ListCount - 1
                .Selected(cont) = True
            Next
            .Visible = True
        End With
    End Sub

    Private Sub cmdSelFilTodos_Click() Handles cmdSelFilTodos.Click
        Dim cont As Short

        lstFilial.Visible = False
        For cont = 0 To lstFilial.ListCount - 1
            lstFilial.Selected(cont) = True
        Next
        lstFilial.Visible = True
    End Sub

    ''' <summary>
    ''' Both start and end competence must pass validation. On failure, message 535 is shown, the
    ''' first tab is selected and the bad field gets focus. Then every grEspPg data row with a code
    ''' in column 0 is checked in column 2 before sBuscaFolhas runs.
    ''' </summary>
    Private Sub CmdSelTodasFolhas_Click() Handles CmdSelTodasFolhas.Click
        Dim i As Short

        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompet.FormattedText) = CRLib80.crEnumValCompetencia.crValCompetInv Then
            CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompet.SetFocus()
            Exit Sub
        End If
        If CR77Lib.oLib.CR_fValidaCompetencia(txeCompetF.FormattedText) = CRLib80.crEnumValCompetencia.crValCompetInv Then
            CR77Lib.oErr.CR_Msg(535, vbCritical, "Crítica")
            SSTab1.Tab = 0
            txeCompetF.SetFocus()
            Exit Sub
        End If

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        ' Row 0 is the fixed header, so data rows start at 1.
        For i = 1 To grEspPg.Rows - 1
            grEspPg.Row = i
            grEspPg.Col = 0
            If grEspPg.Text <> "" Then
                grEspPg.Col = 2
                grEspPg.CellPicture = picOk.Picture
            End If
        Next
        sBuscaFolhas()
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' Only the "SAI" key is handled, by unloading the form. Any error is shown through
    ''' CR_ExibeErros and then resumes at Sai to restore the pointer.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal Button As Object) Handles CRTBAR1.Clicado
        Dim i As Short
        On Error GoTo Trata_Erro

        If Button.Key = "SAI" Then
            VB6Methods.Unload6(Me)
            Exit Sub
        End If

Sai:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

Trata_Erro:
        i = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Sai
    End Sub

    Private Sub Form_Load() Handles MyBase.Load
        Dim vlRetpl, vlnomepl As String
        CR77Lib.setaHelpContextID(Me)

        vlRetpl = ""
        vlnomepl = ""

        Me.Icon = CR77LibView.FMDI.Icon
        Me.Top = 45
        Me.Left = 45
        SSTab1.Tab = 0

        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        CR77LibRelats.CR_s77SetRPreviewDim(Report1, "Resumos Contábeis")

        CRTBAR1.CR_MostraTitulo(CR77LibLogin.HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0")

        ' All data objects share the session's connection and database class, so they must be set
        ' here before any read or save.
        With oCtTrab
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        With oLcCont
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        With oEspPag
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
        End With

        With oParCalc
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
        End With

        With oMovFHea
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
        End With

        With oMovFDet
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
        End With


        grEspPg.Cols = 3
        ' The row count fills the grid's visible height at 235 units per row, e.g. a height of
        ' 2350 gives 10 rows, the first being fixed.
        grEspPg.Rows = grEspPg.Height / 235
        grEspPg.FixedAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grEspPg.FixedAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grEspPg.FixedAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grEspPg.ColWidth(0) = 1200
        grEspPg.ColWidth(1) = 5800
        grEspPg.ColWidth(2) = 400

        grCot.Cols = 7
        grCot.Rows = grCot.Height / 235
        grCot.ColWidth(0) = 700
        grCot.ColWidth(1) = 2430
        grCot.ColWidth(2) = 375
        grCot.ColWidth(3) = 850
        grCot.ColWidth(4) = 1100
        grCot.ColWidth(5) = 1100
        grCot.ColWidth(6) = 895
        grCot.FixedAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(3) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(4) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(5) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        grCot.FixedAlignment(6) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter

        ' Writes the column titles into fixed row 0; grCot_DblClick relies on column 0 holding the
        ' sheet and column 2 the check picture.
        grCot.Row = 0
        grCot.Col = 0 'Folha
        grCot.Text = "Folha"
        grCot.Col = 1
        grCot.Text = "Denominação"
        grCot.Col = 2 'Flg
        grCot.Text = "?"
        grCot.Col = 3 'Competência
        grCot.Text = "Compet."
        grCot.Col = 4 'Inic. Vig.
        grCot.Text = "Inic. Vig."
        grCot.Col = 5 'Fim Vig.
        grCot.Text = "Fim Vig."
        grCot.Col = 6 'Caracteristica
        grCot.Text = "Carac."

        vlRetpl = ""
        ' The default plan comes from parameter 49 at level 1, falling back to parameter 62 at
        ' level 0 when that is blank.
        CR77Lib.oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 49, vlRetpl)
        If Trim(vlRetpl) = "" Then
            CR77Lib.oFAD.CR_fGetParamGEF(0, HSIS.CodEmpresa, 0, 62, vlRetpl)
        End If
        vlnomepl = CR77Lib.oModObj.CR_fGetNomePlContas(P_EmpPlnContbl, vlRetpl)

        ' The default is applied only when the looked-up name is non-empty and differs from the
        ' code; only then is the grid loaded.
        If vlnomepl <> vlRetpl And vlnomepl <> "" Then
            txTpPlano.Text = vlnomepl
            vrTpPlano = vlRetpl
            sMostraGrid()
        End If

        vlRetpl = ""
        ' The default rubric group uses parameter 48, falling back to 61. Val turns a blank or
        ' non-numeric value into 0.
        CR77Lib.oFAD.CR_fGetParamGEF(1, HSIS.CodEmpresa, 0, 48, vlRetpl)
        If Trim(vlRetpl) = "" Then
            CR77Lib.oFAD.CR_fGetParamGEF(0, HSIS.CodEmpresa, 0, 61, vlRetpl)
        End If
        vlnomepl = CR77Lib.oModObj.CR_fGetNomeGrupo(P_EmpRubrica, Val(vlRetpl))

        If vlnomepl <> vlRetpl And vlnomepl <> "" Then
            txDenomGrupo.Text = vlnomepl
            vrCodGrupo = Val(vlRetpl)
        End If

        vlRetpl = ""
        CR77Lib.oFAD.CR_fGetParamGEF(0, "", 0, 86, vlRetpl)
        ' Only a parameter value of exactly "1" turns on the subgroup mode used by GravaHeader.
        If Trim(vlRetpl) = "1" Then
            F_TrRubSubGrupo = True
        Else
            F_TrRubSubGrupo = False 'só na criação do form
        End If

        CR_sCarregaEmpresasLstBox(lstEmpresa, HSIS.UsrNome, HSIS.UsrNivel, HSIS.CodEmpresa)

        ' Paired with the decrement at the end of Form_Unload.
        CR77Lib.I_ProcGeracaoAtivo += 1

    End Sub


    Private Sub Form_Unload(ByRef Cancel As Short) Handles Me.Unload
        ' Errors are ignored so a failing Close on either recordset cannot stop the cleanup or
        ' skip the counter decrement at the end.
        On Error Resume Next

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        dset.Close()
        dset = Nothing
        dsettrb.Close()
        dsettrb = Nothing
        Sql = ""
        VB6ArrayMethods.Erase6(vtCodFolha)
        VB6ArrayMethods.Erase6(vtDtInicVigencia)
        VB6ArrayMethods.Erase6(vtDtFimVigencia)
        VB6ArrayMethods.Erase6(vtTpFol)
        VB6ArrayMethods.Erase6(vtCaracFolha)
        VB6ArrayMethods.Erase6(vtCodSubGrupo)
        VB6ArrayMethods.Erase6(vtCodContaEstrutMestra)
        VB6ArrayMethods.Erase6(vtPercentual)
        VB6ArrayMethods.Erase6(vtCodGrupamento)
        VB6ArrayMethods.Erase6(vtCSGI)
        VB6ArrayMethods.Erase6(vtCSGF)
        ' Clearing the default instance makes the next use of the form create a fresh one.
        My.Forms.f77GeraIntegracaoCPagarNew = Nothing
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        CR77Lib.I_ProcGeracaoAtivo -= 1
    End Sub

    ''' <summary>
    ''' Double-clicking a row with a sheet code toggles its check picture in column 2. It compares
    ''' picture handles and loads an empty picture to uncheck, and it leaves grCot.Col at 2.
    ''' </summary>
    Private Sub grCot_DblClick() Handles grCot.DblClick
        grCot.Col = 0 'Folha
        Dim vllin As String
        vllin = grCot.Text
        If vllin = "" Then Exit Sub
        grCot.Col = 2 'Flg
        If VB6Support.GetPictureHandle6(grCot.CellPicture) = VB6Support.GetPictureHandle6(picOk.Picture) Then
            grCot.CellPicture = VB6Methods.LoadPicture6()
        Else
            grCot.CellPicture = picOk.Picture
        End If
    End Sub

    ''' <summary>
    ''' Builds a list of quoted three-character company codes from the selected items, e.g.
    ''' "'001','002'". The trailing comma is cut by Len - 1, and a single code loses its quotes,
    ''' becoming 001. The branch list is then reloaded for that code list. With nothing selected,
    ''' only a message is shown.
    ''' </summary>
    Private Sub lstEmpresa_Click() Handles lstEmpresa.Click
        Dim vLcOrg, vlCodOrg As String
        Dim i As Short

        vLcOrg = ""
        vlCodOrg = ""

        If lstEmpresa.SelCount > 0 Then
            For i = 0 To lstEmpresa.ListCount - 1
                If lstEmpresa.Selected(i) = True Then
                    vLcOrg = vLcOrg & "'" & Microsoft.VisualBasic.Left(lstEmpresa.List(i), 3) & "',"
                End If
            Next i
            vlCodOrg = Microsoft.VisualBasic.Left(vLcOrg, VB6Methods.Len6(vLcOrg) - 1)

            If InStr(vlCodOrg, ",") = 0 Then
                vlCodOrg = Replace(vlCodOrg, "'", "")
            End If

            CR_sCarregaFiliaisLstBox(lstFilial, HSIS.UsrNome, HSIS.UsrNivel, vlCodOrg) 'CR69 05/01/2015

        Else
            VB6Methods.MsgBox6("Selecione a Empresa!", MsgBoxStyle.Critical, "Crítica")

        End If

    End Sub

    ''' <summary>
    ''' Index 0 stores the chosen plan's name and code and reloads the grid. Index 1 stores the
    ''' group code prefixed with "0", so a return of "5" becomes "05", and shows its name.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        Select Case Indice
            Case 0
                txTpPlano.Text = CStr(PL1.Retorno2)
                vrTpPlano = CStr(PL1.Retorno1)
                sMostraGrid()
            Case 1

                vrCodGrupo = "0" & PL1.Retorno1
                txDenomGrupo.Text = CStr(PL1.Retorno2)
        End Select
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        ' The value 16 is the vbCritical message style; the pointer set in cmdPlst_Click is reset
        ' here when the picklist fails.
        CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

End Class
