''' <summary>
''' Maintains the detail accounts of one master account structure in a chart of accounts. A tree
''' lists the existing detail codes, and the fields below edit one record's organisational and
''' functional characteristics, exported code, history codes and optional extra field. Data reaches
''' the screen through oCtaCtbl: sMostraGrid fills the tree with MontaSet/LeProximo, a node click
''' stores the chosen code in vrCodContaEstrutDetalhe, and sMostraTela reads that record back into
''' the controls. CRTBAR1_Clicado drives inclusion, editing, deletion, saving and cancel, validating
''' by the characteristic in CTLib.F_ctbCaractOrganiz before calling Salva. Picklists opened by
''' cmdPlst_Click return through PL1_Change into text boxes and hidden vr* fields, and lfLoading
''' must be raised around programmatic fills so Change handlers do not switch the toolbar.
''' </summary>
Friend Class f77ContaContabil
	Inherits VBLibrary.VB6Form

	''' <summary>
	''' The single data object shared by listing, reading, saving and deleting; its key properties
	''' are reassigned before every operation because each path leaves it holding the last record it
	''' touched.
	''' </summary>
	Private oCtaCtbl As oContaContbl = New oContaContbl
	''' <summary>
	''' Set to 1 by the INCLUI button and to 0 by load, cancel and sLimpaTela; passed unchanged to
	''' Salva and used to choose the "Inclui" or "Edita" audit text.
	''' </summary>
	Dim lfModoEdicao As Short
	''' <summary>
	''' True while the code itself writes into the fields; every toolbar-switching Change handler
	''' checks it, and sMostraGrid moves focus to the tree only when it is False.
	''' </summary>
	Dim lfLoading As Boolean
    ''' <summary>
    ''' Edit mask and display format for the detail account code, read from mask repository entry 17
    ''' in Form_Load; the format builds the tree captions and the mask drives
    ''' txeCodContaEstrutDetalhe, with a 17-character "C" mask used when it is empty.
    ''' </summary>
    Private CtaCtbmask As String = ""
    Private CtaCtbformat As String = ""
    ''' <summary>
    ''' Mask and format for the exported account code, read from entry 18; fValidaMask measures this
    ''' mask, and an empty format is what makes the default 17-character mask apply.
    ''' </summary>
    Private CtaExpmask As String = ""
    Private CtaExpformat As String = ""

    ''' <summary>
    ''' Cost-centre mask and format from entry 10; Form_Load stops before building the tree when
    ''' they cannot be read.
    ''' </summary>
    Private ccustomask As String = ""
    Private ccustoformat As String = ""

    ''' <summary>
    ''' Hidden codes of the functional characteristics. For salary type, receipt code, person type
    ''' and labour code the box shows the picklist description, so the code that Salva receives
    ''' lives here, not in the box.
    ''' </summary>
    Private vrCaracFuncTipoSalar As String = ""
    Private vrCaracFuncCodReceb As String = ""
    Private vrCaracFuncTipoPessoa As String = ""
    Private vrCaracFuncCodMaoObra As String = ""
    ''' <summary>
    ''' Cost-centre code, or project code when the characteristic is 20; kept in step with its box
    ''' by the picklist, the Enter key and LostFocus, and reloaded by sMostraTela.
    ''' </summary>
    Private vrCaracOrgCentroCusto As String = ""
    ''' <summary>
    ''' Key of the detail account being worked on: set from the node Tag on click and rewritten on
    ''' every change of txeCodContaEstrutDetalhe, then used to read, save, delete and write audit
    ''' text.
    ''' </summary>
    Private vrCodContaEstrutDetalhe As String = ""
    ''' <summary>
    ''' Exported code passed to Salva; taken from its box only when iAltContaExp is 1 or when the
    ''' MANAD box loses focus, otherwise the value read by sMostraTela is kept.
    ''' </summary>
    Private vrCodContabilExportado As String = ""
    Private vrCodContabilManad As String = ""
    ''' <summary>
    ''' Values handed in by the opener through the write-only properties below; Form_Load copies
    ''' them to the header fields, and mCodContabilManad also goes into the key used by sMostraTela.
    ''' </summary>
    Private mCodContaEstrutMestra As String = ""
    Private mCodContabilManad As String = ""
    Private mDenominacao As String = ""
    ''' <summary>
    ''' Becomes 1 once the user edits the exported code outside a programmatic fill, and returns to
    ''' 0 in sLimpaTela; tells SALVA to re-read that box.
    ''' </summary>
    Dim iAltContaExp As Short

    ''' <summary>
    ''' Must be set before the form loads, since Form_Load is the only reader of these three values.
    ''' </summary>
    Public WriteOnly Property CodContaEstrutMestra() As String
        Set(ByVal value As String)
            mCodContaEstrutMestra = value
        End Set
    End Property

    Public WriteOnly Property CodContabilManad() As String
        Set(ByVal value As String)
            mCodContabilManad = value
        End Set
    End Property
    Public WriteOnly Property Denominacao() As String
        Set(ByVal value As String)
            mDenominacao = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the tree with one root keyed "R" and one child per detail account of the current
    ''' company, plan, master structure and MANAD code. TotalSet True asks MontaSet for the whole
    ''' set; Retorno 0 means a row is current, and LeProximo advances until Retorno turns non-zero.
    ''' An empty result leaves the tree with no nodes at all, not even the root. Errors go to the
    ''' shared handler, and the pointer is restored at Sair either way.
    ''' </summary>
    Private Sub sMostraGrid()
        On Error GoTo Trata_Erro

        '*** Variáveis ***
        Dim vLinha As String = ""

        '*** Para trocar ponteiro ***
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        '*** Limpa controles ***
        LWConta.Nodes.Clear()

        '*** Configuração do Controle ***
        LWConta.Style = VBLibrary.MSComctlLib.TreeStyleConstants.tvwTreelinesPlusMinusPictureText
        LWConta.Indentation = 2
        LWConta.LabelEdit = VBLibrary.MSComctlLib.LabelEditConstants.tvwManual
        ' Node icons come from the image list of the main MDI window, so image indexes 11 and 12
        ' refer to that list.
        LWConta.ImageList = CR77LibView.FMDI.ImageList1

        '*** Monta Coleção ***
        With oCtaCtbl
            ' The organisational company here is always the login company, whatever the
            ' characteristic.
            .CodEmpresa = CR77Lib.P_EmpPlnContbl
            .CodPlanoContas = CTLib.F_ctbCodPlanoContas
            .CodContaEstrutMestra = CTLib.F_ctbCodContaEstrutMestra
            .CodContabilManad = CTLib.F_ctbCodContabilManad
            .CaracOrgEmpresa = CR77LibLogin.HSIS.CodEmpresa
            .TotalSet = True
            .MontaSet()

            If .Retorno = 0 Then
                ' Relationship 2 with no relative node adds the top-level root; it is expanded so
                ' the children show at once.
                Dim itmGrpUsGeral As VBLibrary.VB6Node = LWConta.Nodes.Add(Nothing, 2, "R", "Contas Detalhe", 0, 0)
                itmGrpUsGeral.Expanded = True
                itmGrpUsGeral.Image = 12

                Do While oCtaCtbl.Retorno = 0
                    ' Keys are the code prefixed with "P" so they cannot clash with the root key
                    ' "R"; the bare code stays in Tag, which LWConta_NodeClick reads back.
                    ' Relationship 4 adds each node as a child of "R".
                    vLinha = "P" & oCtaCtbl.CodContaEstrutDetalhe
                    ' In VB Format syntax "!" fills placeholders from the left, so with a format
                    ' such as "@.@@.@@@@" the code 1010203 appears as 1.01.0203.
                    Dim itm As VBLibrary.VB6Node = LWConta.Nodes.Add("R", 4, vLinha, VBLibrary.VB6Methods.Format6(oCtaCtbl.CodContaEstrutDetalhe, "!" & CtaCtbformat, 0, 0), 0, 0)
                    itm.Tag = oCtaCtbl.CodContaEstrutDetalhe
                    itm.Image = 11

                    itm.Expanded = True
                    oCtaCtbl.LeProximo()
                    ' DoEvents keeps the window painting while long lists load, and lets other
                    ' user events run in the middle of the build.
                    VBLibrary.VB6Methods.DoEvents6()
                Loop

                ' A count above 1 means at least one child besides the root; the root, item 1, is
                ' then selected.
                If LWConta.Nodes.Count > 1 Then
                    LWConta.SelectedItem = LWConta.Nodes.Item(1)
                End If

                'Posiciona o foco na LWConta, quando não está iniciando o form
                If lfLoading = False Then
                    ' Focus moves to the tree only outside programmatic fills, so with lfLoading
                    ' True the current focus is left alone.
                    LWConta.SetFocus()
                End If
            End If
        End With

Sair:
        '*** Restaura ponteiro ***
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

' The error number and text go to the shared handler with the operation name; Resume Sair then
' restores the pointer.
Trata_Erro:
        '*** Trata erro ***
        CR77Lib.oErr.CR_TrataErros(Err.Number, ErrorToString(), 0, "Monta Lista Contas Detalhe")
        Resume Sair

    End Sub

    ''' <summary>
    ''' Configures the shared picklist PL1 for the button index and opens it; the index goes to
    ''' .Indice so PL1_Change knows which field to fill. Cases 1, 2 and 4 are table-type lists named
    ''' only by a table code; the others give a SQL table clause, code and description columns and
    ''' sort orders. Company codes are embedded as SQL literals with single quotes doubled. The
    ''' hourglass set here is reset in PL1_Change or PL1_TrapError.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        '****Novo Pesquisa***
        With PL1
            .DBClasse = CR77LibLogin.HSIS.BDClasse
            .DBConexao = CR77LibLogin.HSIS.BDConexao
            ' Default list type for every case; only cases 1, 2 and 4 override it.
            .Tipo = CRPLst80.crEnumTipoPickList.ptpNenhum
            .Indice = Index
            Select Case Index
                Case 0
                    .Titulo = "Filiais"
                    .Campo1 = "filNroFilial"
                    .Campo2 = "filNomeFilial"
                    .Sql = "FILIAL WHERE filCodEmpresa='" & Replace(CR77LibLogin.HSIS.CodEmpresa, "'", "''") & "'" & " AND (filHabilitado Is Null OR filHabilitado = 0)"
                    .SqlOrdCod = "ORDER BY  filNroFilial ASC"
                Case 1
                    .Tipo = CRPLst80.crEnumTipoPickList.ptpTabela
                    .Titulo = "Tipos de Salário"
                    .Sql = "TIPOSAL"
                Case 2
                    .Tipo = CRPLst80.crEnumTipoPickList.ptpTabela
                    .Titulo = "Cód. de Mão de Obra"
                    .Sql = "MAOOBRA"
                Case 3
                    ' With characteristic 20 this button lists projects, with no company filter,
                    ' instead of cost centres; PL1_Change stores either one in
                    ' vrCaracOrgCentroCusto.
                    If CTLib.F_ctbCaractOrganiz = 20 Then
                        .Titulo = "Projetos"
                        .Campo1 = "prjCodProjeto"
                        .Campo2 = "prjDenominacao"
                        .Sql = "PROJETO WHERE prjHabilitado = 0 OR prjHabilitado Is Null"
                        .SqlOrdCod = "ORDER BY prjCodProjeto ASC"
                        .SqlOrdAlfa = "ORDER BY prjDenominacao ASC"
                    Else
                        .Titulo = "Centro de Custo"
                        .Campo1 = "ccuCodCentroCusto"
                        .Campo2 = "ccuDenominacao"
                        ' Cost centres are filtered by P_EmpCCusto, the same company used to
                        ' validate them in SALVA and in the Enter-key check.
                        .Sql = "CENTRO_CUSTO WHERE ccuCodEmpresa='" & Replace(CR77Lib.P_EmpCCusto, "'", "''") & "'"
                        .SqlOrdCod = "ORDER BY ccuCodCentroCusto ASC"
                        .SqlOrdAlfa = "ORDER BY ccuDenominacao ASC"
                    End If
                Case 4
                    .Tipo = CRPLst80.crEnumTipoPickList.ptpTabela
                    .Titulo = "Cód. de Recebimentos"
                    .Sql = "CODRECEB"
                Case 5
                    .Titulo = "Tipos de Pessoa"
                    .Campo1 = "tppCodTipoPessoa"
                    .Campo2 = "tppDenominacao"
                    .Sql = "TIPO_PESSOA"
                    .SqlOrdCod = "ORDER BY tppCodTipoPessoa ASC"
                Case 6
                    .Titulo = "Históricos Contábeis"
                    .Campo1 = "hisCodhistorico"
                    .Campo2 = "hisDenominacao"
                    ' History and complement lists are filtered by the chart-of-accounts company
                    ' P_EmpPlnContbl, the same company sMostraTela uses to look up their
                    ' descriptions.
                    .Sql = "HISTORICO_CONTABIL WHERE hisCodEmpresa='" & Replace(CR77Lib.P_EmpPlnContbl, "'", "''") & "'"
                    .SqlOrdCod = "ORDER BY hisCodhistorico ASC"
                    .SqlOrdAlfa = "ORDER BY hisDenominacao ASC"
                Case 7
                    .Titulo = "Complementos de Históricos"
                    .Campo1 = "cplCodComplHistorico"
                    .Campo2 = "cplComplemento"
                    .Sql = "COMPL_HISTORICO WHERE cplCodEmpresa='" & Replace(CR77Lib.P_EmpPlnContbl, "'", "''") & "'"
                    .SqlOrdCod = "ORDER BY cplCodComplHistorico ASC"
                    .SqlOrdAlfa = "ORDER BY cplComplemento ASC"
            End Select
            .Ativa()
        End With
    End Sub

    ''' <summary>
    ''' Toolbar dispatcher keyed by button.Key. INCLUI and EDITA prepare the fields, and EXCLUI and
    ''' SALVA check the user's privilege before touching the database. A successful EXCLUI or SALVA
    ''' clicks crCls to return to browsing, and CANCELA clears the fields and rebuilds the tree. Any
    ''' runtime error shows a message and resumes at Sair, which restores the pointer.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo Trata_Erro
        '*** Variáveis ***
        Dim vLinha As String = ""

        '*** Trata botões ***
        Select Case button.Key
            ' Exit Sub runs right after Unload, skipping the pointer reset at Sair.
            Case "SAI"
                '*** Saída ***
                VBLibrary.VB6Methods.Unload6(Me)
                Exit Sub

            Case "INCLUI"
                '*** Inclusão ***
                '*** Passa a tela para modo inclusão ***
                lfLoading = True
                frChvAcesso.Enabled = True
                lfModoEdicao = 1

                ' The mask is removed before the text is cleared so the empty text is accepted
                ' whatever the old mask was, then the current mask is applied; the exported box
                ' decides by CtaExpformat, the detail box by CtaCtbmask.
                txeCodContabilExportado.Mask = ""
                txeCodContabilExportado.Text = ""
                If CtaExpformat <> "" Then
                    txeCodContabilExportado.Mask = CtaExpmask
                Else
                    '*** Se não há máscara de edição no Repositório do HSIS ***
                    txeCodContabilExportado.Mask = "CCCCCCCCCCCCCCCCC"
                End If

                txeCodContaEstrutDetalhe.Mask = ""
                txeCodContaEstrutDetalhe.Text = ""
                If CtaCtbmask <> "" Then
                    txeCodContaEstrutDetalhe.Mask = CtaCtbmask
                Else
                    '*** Se não há máscara de edição no Repositório do HSIS ***
                    txeCodContaEstrutDetalhe.Mask = "CCCCCCCCCCCCCCCCC"
                End If
                txeCodContaEstrutDetalhe.Enabled = True
                ' Focus calls run from button 5 down to button 0, so focus ends on the
                ' lowest-numbered enabled picklist button; with none enabled it stays in the
                ' detail-code box.
                txeCodContaEstrutDetalhe.SetFocus()
                '*** SET FOCUS ***
                If cmdPLst(5).Enabled = True Then
                    cmdPLst(5).SetFocus()
                End If
                If cmdPLst(4).Enabled = True Then
                    cmdPLst(4).SetFocus()
                End If
                If cmdPLst(3).Enabled = True Then
                    cmdPLst(3).SetFocus()
                End If
                If cmdPLst(2).Enabled = True Then
                    cmdPLst(2).SetFocus()
                End If
                If cmdPLst(1).Enabled = True Then
                    cmdPLst(1).SetFocus()
                End If
                If cmdPLst(0).Enabled = True Then
                    cmdPLst(0).SetFocus()
                End If

                ' History and complement are prefilled from CTLib, where PL1_Change stores the
                ' last picked pair, so successive inclusions reuse them; an empty description
                ' skips the prefill.
                If Trim(CTLib.F_ctaDenHistorico) <> "" Then
                    txCodHistorico.Text = CTLib.F_ctaCodHistorico
                    lblHist.Caption = CTLib.F_ctaDenHistorico
                End If

                If Trim(CTLib.F_ctaDenComplHistorico) <> "" Then
                    txCodComplHistorico.Text = CTLib.F_ctaCodComplHistorico
                    lblCmplHist.Caption = CTLib.F_ctaDenComplHistorico
                End If

                lfLoading = False

                'Activate the ToolBar
                CRTBAR1.CR_SetBarra("2022102")

            ' Only disables the key frame and reloads the current record; lfModoEdicao is not
            ' touched here, so Salva later gets whatever the last INCLUI, load or cancel left.
            Case "EDITA"
                '*** MODO EDIÇÃO ***
                frChvAcesso.Enabled = False
                sMostraTela()
                'Activate the ToolBar
                CRTBAR1.CR_SetBarra("2012100")

            Case "EXCLUI"
                '*** Verifica Privilégio ***
                If CR77Lib.CR_f76ChecaUsrPriv(CTLib.F_ctbUsrPriv, CRSegMgr80.crEnumPrivilegios.ptExclusao, 0) = False Then
                    Exit Sub
                End If

                '*** Exclui ***
                If CR77Lib.oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = vbYes Then
                    MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

                    With oCtaCtbl
                        .CodEmpresa = CR77Lib.P_EmpPlnContbl
                        .CodPlanoContas = CTLib.F_ctbCodPlanoContas
                        .CodContaEstrutMestra = CTLib.F_ctbCodContaEstrutMestra
                        .CodContaEstrutDetalhe = vrCodContaEstrutDetalhe
                        .CodContabilManad = CTLib.F_ctbCodContabilManad
                        .Exclui()
                        ' The audit text joins plan, master, detail and characteristic with
                        ' hyphens; plan 01, master 100, detail 1010203 and characteristic 5 give
                        ' "...Exclui:01-100-1010203-5".
                        CR77Lib.oAudit.CR_Registra("Estrutura Contabilização/Contas Contábeis/Exclui:" & CTLib.F_ctbCodPlanoContas & "-" & CTLib.F_ctbCodContaEstrutMestra & "-" & vrCodContaEstrutDetalhe & "-" & CTLib.F_ctbCaractOrganiz)
                        'Activate a Browse ToolBar
                        CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCls)
                    End With
                End If
            Case "SALVA"
                '*** Verifica Privilégio ***
                If CR77Lib.CR_f76ChecaUsrPriv(CTLib.F_ctbUsrPriv, CRSegMgr80.crEnumPrivilegios.ptAlteracao, 0) = False Then
                    Exit Sub
                End If

                'Verifica a máscara para a geração de Texto
                If CR77Lib.oModObj.CR_fGetMascEdicao(18, "global", CtaExpmask, CtaExpformat) = 0 Then
                    If fValidaMask() = 1 Then
                        VBLibrary.VB6Methods.MsgBox6("O campo 'Conta Exportada' deve possuir uma máscara que permita no máximo 17 caracteres!", MsgBoxStyle.Critical, "Aviso")
                        Exit Sub
                    End If
                End If

                ' Required-field checks run in this order: filial, cost centre or project,
                ' functional characteristics, then detail code, exported code and history. The
                ' first empty one shows message 24 and focuses its picklist button or box. Filial
                ' is required for characteristics 5, 6, 7, 16, 20 and 29, the same set that sends
                ' the filial into the key below.
                If (txCaracOrgFilial.Text = "") And ((CTLib.F_ctbCaractOrganiz = 5) Or (CTLib.F_ctbCaractOrganiz = 6) Or (CTLib.F_ctbCaractOrganiz = 7) Or (CTLib.F_ctbCaractOrganiz = 16) Or (CTLib.F_ctbCaractOrganiz = 20) Or (CTLib.F_ctbCaractOrganiz = 29)) Then
                    CR77Lib.oErr.CR_Msg(24, vbInformation, "Crítica")
                    cmdPLst(0).SetFocus()
                    Exit Sub
                End If

                ' Cost centre or project is required for characteristics 7, 20, 28 and 29,
                ' matching the rule that puts it into the key.
                If (txCaracOrgCentroCusto.Text = "") And ((CTLib.F_ctbCaractOrganiz = 7) Or (CTLib.F_ctbCaractOrganiz = 20) Or (CTLib.F_ctbCaractOrganiz = 28) Or (CTLib.F_ctbCaractOrganiz = 29)) Then
                    CR77Lib.oErr.CR_Msg(24, vbInformation, "Crítica")
                    cmdPLst(3).SetFocus()
                    Exit Sub
                End If

                ' Existence checks use vrCaracOrgCentroCusto, not the box text: for 7, 28 and 29
                ' it must be a cost centre of P_EmpCCusto (message 312), and for 20 it must be a
                ' project (message 24).
                If (CTLib.F_ctbCaractOrganiz = 7) Or (CTLib.F_ctbCaractOrganiz = 29) Then
                    Dim vrNomeCCusto As String = CR77Lib.oModObj.CR_fGetNomeCCusto(CR77Lib.P_EmpCCusto, vrCaracOrgCentroCusto)
                    If vrNomeCCusto = "" Then
                        CR77Lib.oErr.CR_Msg(312, vbCritical, "Crítica")
                        txCaracOrgCentroCusto.SetFocus()
                        Exit Sub
                    End If
                End If

                If (CTLib.F_ctbCaractOrganiz = 28) Then
                    Dim vrNomeCCusto As String = CR77Lib.oModObj.CR_fGetNomeCCusto(CR77Lib.P_EmpCCusto, vrCaracOrgCentroCusto)
                    If vrNomeCCusto = "" Then
                        CR77Lib.oErr.CR_Msg(312, vbCritical, "Crítica")
                        txCaracOrgCentroCusto.SetFocus()
                        Exit Sub
                    End If
                End If

                If (CTLib.F_ctbCaractOrganiz = 20) Then
                    Dim vrNomeProjeto As String = CR77Lib.oModObj.CR_fGetNomeProjeto(vrCaracOrgCentroCusto)
                    If vrNomeProjeto = "" Then
                        CR77Lib.oErr.CR_Msg(24, vbCritical, "Crítica")
                        txCaracOrgCentroCusto.SetFocus()
                        Exit Sub
                    End If
                End If

                ' Functional characteristics are required only when the plan flags them with 1,
                ' and labour code also for organisational characteristics 25 and 26; the box is
                ' what gets tested, but the hidden vr* code is what gets saved.
                If (txCaracFuncTipoSalar.Text = "") And (CTLib.F_ctbIdCaracFuncTipoSalar = 1) Then
                    CR77Lib.oErr.CR_Msg(24, vbInformation, "Crítica")
                    cmdPLst(1).SetFocus()
                    Exit Sub
                End If

                If (txCaracFuncCodReceb.Text = "") And (CTLib.F_ctbIdCaracFuncCodReceb = 1) Then
                    CR77Lib.oErr.CR_Msg(24, vbInformation, "Crítica")
                    cmdPLst(4).SetFocus()
                    Exit Sub
                End If

                If (txCaracFuncTipoPessoa.Text = "") And (CTLib.F_ctbIdCaracFuncTipoPessoa = 1) Then
                    CR77Lib.oErr.CR_Msg(24, vbInformation, "Crítica")
                    cmdPLst(5).SetFocus()
                    Exit Sub
                End If

                If (txCaracFuncCodMaoObra.Text = "") And ((CTLib.F_ctbIdCaracFuncCodMaoObra = 1) Or (CTLib.F_ctbCaractOrganiz = 25) Or (CTLib.F_ctbCaractOrganiz = 26)) Then
                    CR77Lib.oErr.CR_Msg(24, vbInformation, "Crítica")
                    cmdPLst(2).SetFocus()
                    Exit Sub
                End If

                ' Without a user edit of the exported box, the code already held in
                ' vrCodContabilExportado is saved.
                If iAltContaExp = 1 Then
                    vrCodContabilExportado = CRLib80.CRBiblioteca.GetTextBoxValue(txeCodContabilExportado)
                End If

                vrCodContabilManad = txCodContabilManad.Text

                '*** Verifica preenchimento da Conta Estrutural Detalhada ***
                If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeCodContaEstrutDetalhe)) = "" Then
                    CR77Lib.oErr.CR_Msg(24, vbInformation, "Crítica")
                    txeCodContaEstrutDetalhe.SetFocus()
                    Exit Sub
                End If

                '*** Verifica preenchimento da Conta Exportada ***
                If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeCodContabilExportado)) = "" Then
                    CR77Lib.oErr.CR_Msg(24, vbInformation, "Crítica")
                    txeCodContabilExportado.SetFocus()
                    Exit Sub
                End If

                '*** Verifica preenchimento do Código do Histórico ***
                If Trim(txCodHistorico.Text) = "" Then
                    CR77Lib.oErr.CR_Msg(24, vbInformation, "Crítica")
                    cmdPLst(6).SetFocus()
                    Exit Sub
                End If

                '*** Atualiza Código do Complemento do Histórico ***
                If VBLibrary.VB6Methods.Len6(Trim(txCodComplHistorico.Text)) = 0 Then
                    txCodComplHistorico.Text = 0
                End If

                With oCtaCtbl
                    .CodEmpresa = CR77Lib.P_EmpPlnContbl
                    .CodPlanoContas = CTLib.F_ctbCodPlanoContas
                    .CodContaEstrutMestra = CTLib.F_ctbCodContaEstrutMestra

                    '*** Aloca códigos da chave ***
                    If (CTLib.F_ctbCaractOrganiz = 1) Or (CTLib.F_ctbCaractOrganiz = 2) Or (CTLib.F_ctbCaractOrganiz = 8) Or (CTLib.F_ctbCaractOrganiz = 9) Or (CTLib.F_ctbCaractOrganiz = 10) Or (CTLib.F_ctbCaractOrganiz = 11) Or (CTLib.F_ctbCaractOrganiz = 14) Or (CTLib.F_ctbCaractOrganiz = 17) Or (CTLib.F_ctbCaractOrganiz = 21) Or (CTLib.F_ctbCaractOrganiz = 22) Or (CTLib.F_ctbCaractOrganiz = 23) Or (CTLib.F_ctbCaractOrganiz = 24) Or (CTLib.F_ctbCaractOrganiz = 25) Or (CTLib.F_ctbCaractOrganiz = 26) Or (CTLib.F_ctbCaractOrganiz = 27) Then
                        .CaracOrgEmpresa = CR77Lib.P_EmpPlnContbl
                    Else
                        .CaracOrgEmpresa = CR77LibLogin.HSIS.CodEmpresa
                    End If
                    If (CTLib.F_ctbCaractOrganiz = 5) Or (CTLib.F_ctbCaractOrganiz = 6) Or (CTLib.F_ctbCaractOrganiz = 7) Or (CTLib.F_ctbCaractOrganiz = 16) Or (CTLib.F_ctbCaractOrganiz = 20) Or (CTLib.F_ctbCaractOrganiz = 29) Then
                        .CaracOrgFilial = txCaracOrgFilial.Text
                    Else
                        ' Characteristics that are off get fixed values instead of blanks: filial
                        ' 0, cost centre seventeen "X", salary type and receipt code "X", person
                        ' type and labour code "XX"; sMostraTela copies a field to the screen only
                        ' when its characteristic is on.
                        .CaracOrgFilial = 0
                    End If
                    If (CTLib.F_ctbCaractOrganiz = 7) Or (CTLib.F_ctbCaractOrganiz = 20) Or (CTLib.F_ctbCaractOrganiz = 28) Or (CTLib.F_ctbCaractOrganiz = 29) Then
                        .CaracOrgCentroCusto = vrCaracOrgCentroCusto
                    Else
                        .CaracOrgCentroCusto = "XXXXXXXXXXXXXXXXX"
                    End If
                    If CTLib.F_ctbIdCaracFuncTipoSalar = 1 Then
                        .CaracFuncTipoSalar = vrCaracFuncTipoSalar
                    Else
                        .CaracFuncTipoSalar = "X"
                    End If
                    If CTLib.F_ctbIdCaracFuncCodReceb = 1 Then
                        .CaracFuncCodReceb = vrCaracFuncCodReceb
                    Else
                        .CaracFuncCodReceb = "X"
                    End If
                    If CTLib.F_ctbIdCaracFuncTipoPessoa = 1 Then
                        .CaracFuncTipoPessoa = vrCaracFuncTipoPessoa
                    Else
                        .CaracFuncTipoPessoa = "XX"
                    End If
                    If (CTLib.F_ctbIdCaracFuncCodMaoObra = 1) Or (CTLib.F_ctbCaractOrganiz = 25) Or (CTLib.F_ctbCaractOrganiz = 26) Then
                        .CaracFuncCodMaoObra = vrCaracFuncCodMaoObra
                    Else
                        .CaracFuncCodMaoObra = "XX"
                    End If
                    ' Detail, exported and MANAD codes come from the hidden fields, not the boxes;
                    ' third-party and entry-type codes are trimmed.
                    .CodContaEstrutDetalhe = vrCodContaEstrutDetalhe
                    .CodContabilExportado = vrCodContabilExportado
                    .CodContabilManad = vrCodContabilManad
                    .CodTerceiro = Me.txtCodTerceiro.Text.Trim
                    .CodTipoLancamento = Me.txtCodTipoLancamento.Text.Trim
                    ' Reserva is assigned only for the same fifteen customisation codes for which
                    ' Form_Load shows txContaOrcam; for any other code it is not assigned here.
                    If CTLib.P_CstGlb = "CST0002" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0001" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0015" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0016" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0018" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0003" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0045" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0017" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0041" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0006" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0087" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0140" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0172" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0212" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    If CTLib.P_CstGlb = "CST0132" Then
                        oCtaCtbl.Reserva = txContaOrcam.Text
                    End If

                    .CodHistorico = txCodHistorico.Text
                    .CodComplHistorico = txCodComplHistorico.Text

                    Dim viCaracOrgEmpresa As String = .CaracOrgEmpresa
                    Dim viCaracOrgFilial As Short = .CaracOrgFilial
                    Dim viCaracOrgCentroCusto As String = .CaracOrgCentroCusto
                    Dim viCaracFuncTipoSalar As String = .CaracFuncTipoSalar
                    Dim viCaracFuncCodReceb As String = .CaracFuncCodReceb
                    Dim viCaracFuncTipoPessoa As String = .CaracFuncTipoPessoa
                    Dim viCaracFuncCodMaoObra As String = .CaracFuncCodMaoObra
                    '*** Grava Registro ***
                    .Salva(lfModoEdicao)

                    ' Retorno above 2 is shown as a message code. Retorno 0 means success: the
                    ' audit line says Inclui when lfModoEdicao is 1 and Edita otherwise, then
                    ' crCls returns to browsing. Retorno 1 or 2 leaves the form as it is, with no
                    ' message.
                    If .Retorno > 2 Then
                        CR77Lib.oErr.CR_Msg(.Retorno, vbCritical, "Atualização")
                    Else
                        If .Retorno = 0 Then
                            If lfModoEdicao = 1 Then
                                CR77Lib.oAudit.CR_Registra("Estrutura Contabilização/Contas Contábeis/" + "Inclui:" & CTLib.F_ctbCodPlanoContas & "-" & CTLib.F_ctbCodContaEstrutMestra & "-" & vrCodContaEstrutDetalhe & "-" & CTLib.F_ctbCaractOrganiz)
                            Else
                                CR77Lib.oAudit.CR_Registra("Estrutura Contabilização/Contas Contábeis/" + "Edita:" & CTLib.F_ctbCodPlanoContas & "-" & CTLib.F_ctbCodContaEstrutMestra & "-" & vrCodContaEstrutDetalhe & "-" & CTLib.F_ctbCaractOrganiz)
                            End If
                            'Activate a Browse ToolBar
                            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCls)
                        End If
                    End If
                End With

            ' Resets the mode, clears the fields and rebuilds the tree; lfLoading is False by
            ' then, so sMostraGrid moves focus to the tree.
            Case "CANCELA"
                '*** Cancela ***
                lfModoEdicao = 0
                sLimpaTela()
                sMostraGrid()
                'Activate a Browse ToolBar
                CRTBAR1.CR_SetBarra("1022200")

        End Select

Sair:
        '*** Restaura ponteiro ***
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub

' Shows Err.Description with the critical icon, then Resume Sair restores the pointer.
Trata_Erro:
        '*** Trata erro ***
        CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume Sair
        Resume

    End Sub


    ''' <summary>
    ''' Order matters here. The connection is set on oCtaCtbl before SetExisteCodTipoLancamento or
    ''' any read. The layout is then set by customisation, plan and characteristics. The masks are
    ''' read last, just before sMostraGrid, because the tree captions use CtaCtbformat. If the
    ''' cost-centre or detail mask cannot be read, the method exits and the tree is not built.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load
        '*** HSIS ***
        CR77Lib.setaHelpContextID(Me)
        Me.Icon = CR77LibView.FMDI.Icon
        CR77LibView.CR_s76CenterForm((Me))

        '*** Seta conexão do componente
        oCtaCtbl.BD = CR77LibLogin.HSIS.BDConexao
        oCtaCtbl.TipoBanco = CR77LibLogin.HSIS.BDClasse

        oCtaCtbl.SetExisteCodTipoLancamento()

        'Set up the toolbar
        CRTBAR1.CR_MostraTitulo((CR77LibLogin.HSIS.MostraTituloTBar))

        'Activate a Browse ToolBar
        CRTBAR1.CR_SetBarra("1022200")

        'Teste por Customização
        'Conta Orçamentária
        Me.lbContaOrcam.Visible = False
        Me.txContaOrcam.Visible = False

        ' The customisation code picks the caption of the single extra field txContaOrcam, which
        ' is saved as Reserva; codes not listed keep it hidden.
        Select Case CTLib.P_CstGlb
            Case "CST0002"
                'Conta Orçamentária
                Me.lbContaOrcam.Caption = "Conta Orçamentária"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0001"
                'Conta Orçamentária
                Me.lbContaOrcam.Caption = "C.Custo Agrupador"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0015"
                'Conta Orçamentária
                Me.lbContaOrcam.Caption = "C.Custo Agrupador"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0016"
                'Conta Orçamentária
                Me.lbContaOrcam.Caption = "C.Custo Agrupador"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0017"
                Me.lbContaOrcam.Caption = "Classe Financeira"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0018"
                Me.lbContaOrcam.Caption = "Código de Espécie"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0045"
                'Conta Financeira
                Me.lbContaOrcam.Caption = "Conta Financeira"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0003"
                Me.lbContaOrcam.Caption = "Provedor"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0041"
                Me.lbContaOrcam.Caption = "C.Custo Agrupador"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0006"
                Me.lbContaOrcam.Caption = "C.Custo Agrupador"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0087"
                Me.lbContaOrcam.Caption = "C.Custo Agrupador"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0140"
                Me.lbContaOrcam.Caption = "Subconta"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0172"
                Me.lbContaOrcam.Caption = "Acesso"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0212"
                Me.lbContaOrcam.Caption = "Campo Auxiliar B1"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
            Case "CST0132"
                Me.lbContaOrcam.Caption = "Fato Contábil"
                Me.lbContaOrcam.Visible = True
                Me.txContaOrcam.Visible = True
        End Select

        '*** Obtem Cód Conta Estr. Mestra e Detalhada ***
        'completa o codigo do Plano de Contas digitado
        txCodPlanoContas.Text = CTLib.F_ctbCodPlanoContas
        '*** Habilita ou desabilita textbox para código contábil do MANAD ***
        If CTLib.F_ctbParticipaManad <> "1" Then
            Me.txCodContabilManad.Enabled = True
        Else
            Me.txCodContabilManad.Enabled = False
        End If

        'Recupera o código contábil do MANAD já cadastrado
        txCodContabilManad.Text = mCodContabilManad

        '*** Plano de Contas ***
        lblPlano.Caption = CTLib.F_ctbNomePlanoContas

        ' These header fields show the values set through the properties before loading.
        txCodContaEstrutMestra.Text = mCodContaEstrutMestra
        txCodContabilManad.Text = mCodContabilManad
        lbDenominacao.Caption = mDenominacao
        lblHist.Caption = ""
        lblCmplHist.Caption = ""

        txtCodTerceiro.Text = ""
        txtCodTipoLancamento.Text = ""

        '*** Verifica as Caracteristicas da Organização ***
        '*** e Habilita/Desabilita objetos ***
        Select Case CTLib.F_ctbCaractOrganiz
            Case 1 '*** Plano Contabil p/ Matriz e Filiais (Gerencia Centralizada) ***
                cmdPLst(0).Enabled = False
                txCaracOrgFilial.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False
            Case 2 '*** Plano Contabil p/ Matriz e Filiais (Gerencia Independentes) ***
                cmdPLst(0).Enabled = False
                txCaracOrgFilial.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False
            Case 3 '*** Plano Contabil p/ Matriz e Filiais com Centro de Custo (Gerencia Centralizada) ***
                cmdPLst(0).Enabled = False
                txCaracOrgFilial.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False
            Case 4 '*** Plano Contabil p/ Matriz e Filiais com Centro de Custo (Gerencia Independentes) ***
                cmdPLst(0).Enabled = False
                txCaracOrgFilial.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False
            Case 5 '*** Plano Contabil por Gerencia Administrativa (filial) ***
                cmdPLst(0).Enabled = True
                txCaracOrgFilial.BackColor = System.Drawing.SystemColors.Window
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False

            Case 16 '*** Plano Contabil por Multi-Filial ***
                cmdPLst(0).Enabled = True
                txCaracOrgFilial.BackColor = System.Drawing.SystemColors.Window
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False

            Case 6 '*** Plano Contabil por Filial (Matriz e Filiais com Gerencias Independentes) ***
                cmdPLst(0).Enabled = True
                txCaracOrgFilial.BackColor = System.Drawing.SystemColors.Window
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False
            Case 7, 29  '*** Plano Contabil por Filial + Centro de Custo (Matriz e Filiais com Gerencias Independentes) ***
                cmdPLst(0).Enabled = True
                txCaracOrgFilial.BackColor = System.Drawing.SystemColors.Window
                cmdPLst(3).Enabled = True
                txCaracOrgCentroCusto.BackColor = System.Drawing.SystemColors.Window
                txCaracOrgCentroCusto.Enabled = True
            Case 8 '*** Multiplano Contabil ***
                cmdPLst(0).Enabled = False
                txCaracOrgFilial.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False
            Case 9, 10, 11, 12, 13, 14, 15, 17, 18, 19, 21, 22, 23, 24, 27
                cmdPLst(0).Enabled = False
                txCaracOrgFilial.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False
            Case 20  '*** Plano Contabil por Filial + Projeto
                Me.lblCentroCusto.Caption = "Projeto"
                cmdPLst(0).Enabled = True
                txCaracOrgFilial.BackColor = System.Drawing.SystemColors.Window
                cmdPLst(3).Enabled = True
                txCaracOrgCentroCusto.BackColor = System.Drawing.SystemColors.Window
                txCaracOrgCentroCusto.Enabled = True
            Case 25, 26
                cmdPLst(0).Enabled = False
                txCaracOrgFilial.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                cmdPLst(3).Enabled = False
                txCaracOrgCentroCusto.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                txCaracOrgCentroCusto.Enabled = False
            Case 28  '*** Plano Contabil por Filial (opcional) + Centro de Custo (Matriz e Filiais com Gerencias Independentes) ***
                cmdPLst(0).Enabled = False
                txCaracOrgFilial.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
                cmdPLst(3).Enabled = True
                txCaracOrgCentroCusto.BackColor = System.Drawing.SystemColors.Window
                txCaracOrgCentroCusto.Enabled = True
        End Select

        '*** Verifica as Caracteristicas das Colunas ***
        '*** e Habilita/Desabilita objetos ***
        If (CTLib.F_ctbIdCaracFuncTipoSalar = 0) Then
            cmdPLst(1).Enabled = False
            txCaracFuncTipoSalar.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
        Else
            cmdPLst(1).Enabled = True
            txCaracFuncTipoSalar.BackColor = System.Drawing.SystemColors.Window
        End If

        If (CTLib.F_ctbIdCaracFuncCodReceb = 0) Then
            cmdPLst(4).Enabled = False
            txCaracFuncCodReceb.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
        Else
            cmdPLst(4).Enabled = True
            txCaracFuncCodReceb.BackColor = System.Drawing.SystemColors.Window
        End If

        If (CTLib.F_ctbIdCaracFuncTipoPessoa = 0) Then
            cmdPLst(5).Enabled = False
            txCaracFuncTipoPessoa.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
        Else
            cmdPLst(5).Enabled = True
            txCaracFuncTipoPessoa.BackColor = System.Drawing.SystemColors.Window
        End If

        If (CTLib.F_ctbIdCaracFuncCodMaoObra = 0) And CTLib.F_ctbCaractOrganiz <> 25 And CTLib.F_ctbCaractOrganiz <> 26 Then
            cmdPLst(2).Enabled = False
            txCaracFuncCodMaoObra.BackColor = VBLibrary.VB6Support.FromOleColor6(&HE0E0E0)
        Else
            cmdPLst(2).Enabled = True
            txCaracFuncCodMaoObra.BackColor = System.Drawing.SystemColors.Window
        End If

        ' The form opens in browse mode.
        lfModoEdicao = 0

        '*** Obtem Máscara de Centro de Custo (Repositório do HSIS) ***
        If CR77Lib.oModObj.CR_fGetMascEdicao(10, "global", ccustomask, ccustoformat) > 0 Then
            CR77Lib.oErr.CR_Msg(36, vbInformation, "Crítica")
            Exit Sub
        End If

        '*** Obtem Máscara de Conta Estrutural Detalhada (Repositório do HSIS) ***
        If CR77Lib.oModObj.CR_fGetMascEdicao(17, "global", CtaCtbmask, CtaCtbformat) > 0 Then
            VBLibrary.VB6Methods.MsgBox6("Não há máscara de edição para a Conta Contábil!", MsgBoxStyle.Critical, "Crítica")
            Exit Sub
        End If
        'Verifica a máscara para a geração de Texto
        If CR77Lib.oModObj.CR_fGetMascEdicao(18, "global", CtaExpmask, CtaExpformat) = 0 Then
            If fValidaMask() = 1 Then
                VBLibrary.VB6Methods.MsgBox6("O campo 'Conta Exportada' deve possuir uma máscara que permita no máximo 17 caracteres!", MsgBoxStyle.Critical, "Aviso")
            End If
        End If

        '*** Monta Grid ***
        sMostraGrid()

    End Sub

    ''' <summary>
    ''' Runs before the form closes. An active cancel button means an edit is open: answering Yes
    ''' sets Cancel to -1, which keeps the form open, and clicks cancel so the edit is discarded.
    ''' Answering No, or having no open edit, lets the close go ahead.
    ''' </summary>
    Private Sub Form_QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short) Handles MyBase.QueryUnload

        '*** Teste para cancelar botão FECHAR ***
        If CRTBAR1.CR_BotaoAtivo(CRToolBar80.crEnumTBBotoes.crCancela) Then
            If CR77Lib.oErr.CR_Msg(1, vbQuestion + vbYesNo, "Aviso") = vbYes Then
                Cancel = -1
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancela)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Errors are ignored here; DoEvents lets pending messages run before the form goes away.
    ''' </summary>
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
        '*** Ignora Erro ***
        On Error Resume Next
        VBLibrary.VB6Methods.DoEvents6()
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' Reads the single record keyed by vrCodContaEstrutDetalhe (TotalSet False) and copies it into
    ''' the controls with lfLoading raised. All characteristic boxes are cleared first, then only
    ''' those whose characteristic is active are filled. The hidden vr* codes are refreshed along
    ''' with the boxes, so a save without any picklist use writes the same codes back. At Sair,
    ''' reached on error too, the detail-code box is disabled.
    ''' </summary>
    Private Sub sMostraTela()

        On Error GoTo Trata_Erro
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass

        With oCtaCtbl
            .CodEmpresa = CR77Lib.P_EmpPlnContbl
            .CodPlanoContas = CTLib.F_ctbCodPlanoContas
            .CodContaEstrutMestra = CTLib.F_ctbCodContaEstrutMestra
            .CodContaEstrutDetalhe = vrCodContaEstrutDetalhe
            .CodContabilManad = mCodContabilManad
            .TotalSet = False
            .MontaSet()
            lfLoading = True
            txCaracOrgFilial.Text = ""
            txCaracOrgCentroCusto.Text = ""
            txCaracFuncTipoSalar.Text = ""
            txCaracFuncCodReceb.Text = ""
            txCaracFuncTipoPessoa.Text = ""
            txCaracFuncCodMaoObra.Text = ""
            txtCodTerceiro.Text = ""
            txtCodTipoLancamento.Text = ""

            ' Filial is filled for 5, 6, 7, 16 and 29 here and for 20 below; the box holds the
            ' code itself, which is what SALVA reads.
            If (CTLib.F_ctbCaractOrganiz = 5) Or (CTLib.F_ctbCaractOrganiz = 6) Or (CTLib.F_ctbCaractOrganiz = 7) Or (CTLib.F_ctbCaractOrganiz = 16) Or (CTLib.F_ctbCaractOrganiz = 29) Then
                txCaracOrgFilial.Text = .CaracOrgFilial
            End If
            If (CTLib.F_ctbCaractOrganiz = 7) Or (CTLib.F_ctbCaractOrganiz = 29) Then
                vrCaracOrgCentroCusto = .CaracOrgCentroCusto
                txCaracOrgCentroCusto.Text = .CaracOrgCentroCusto
            End If

            If CTLib.F_ctbCaractOrganiz = 28 Then
                vrCaracOrgCentroCusto = .CaracOrgCentroCusto
                txCaracOrgCentroCusto.Text = .CaracOrgCentroCusto
            End If

            If CTLib.F_ctbCaractOrganiz = 20 Then

                txCaracOrgFilial.Text = oCtaCtbl.CaracOrgFilial

                vrCaracOrgCentroCusto = oCtaCtbl.CaracOrgCentroCusto
                txCaracOrgCentroCusto.Text = oCtaCtbl.CaracOrgCentroCusto
            End If
            If CTLib.F_ctbIdCaracFuncTipoSalar = 1 Then
                vrCaracFuncTipoSalar = .CaracFuncTipoSalar
                txCaracFuncTipoSalar.Text = .CaracFuncTipoSalar
            End If
            If CTLib.F_ctbIdCaracFuncCodReceb = 1 Then
                vrCaracFuncCodReceb = .CaracFuncCodReceb
                txCaracFuncCodReceb.Text = .CaracFuncCodReceb
            End If
            If CTLib.F_ctbIdCaracFuncTipoPessoa = 1 Then
                vrCaracFuncTipoPessoa = .CaracFuncTipoPessoa
                txCaracFuncTipoPessoa.Text = .CaracFuncTipoPessoa
            End If
            If (CTLib.F_ctbIdCaracFuncCodMaoObra = 1) Or (CTLib.F_ctbCaractOrganiz = 25) Or (CTLib.F_ctbCaractOrganiz = 26) Then
                vrCaracFuncCodMaoObra = .CaracFuncCodMaoObra
                txCaracFuncCodMaoObra.Text = .CaracFuncCodMaoObra
            End If
            ' Setting the text fires txeCodContaEstrutDetalhe_Change, which rewrites
            ' vrCodContaEstrutDetalhe from the box. As in INCLUI, the mask is removed before the
            ' text changes and applied again afterwards.
            vrCodContaEstrutDetalhe = .CodContaEstrutDetalhe
            vrCodContabilExportado = .CodContabilExportado
            txeCodContaEstrutDetalhe.Mask = ""
            txeCodContaEstrutDetalhe.Text = ""
            txeCodContaEstrutDetalhe.Text = .CodContaEstrutDetalhe
            If CtaCtbmask <> "" Then
                txeCodContaEstrutDetalhe.Mask = CtaCtbmask
            Else
                'Se não há máscara de edição no Repositório do HSIS
                txeCodContaEstrutDetalhe.Mask = "CCCCCCCCCCCCCCCCC"
            End If

            txeCodContabilExportado.Mask = ""
            txeCodContabilExportado.Text = ""
            txeCodContabilExportado.Text = .CodContabilExportado
            ' Same CtaExpformat test as in INCLUI, so both paths end with the same mask.
            If CtaExpformat <> "" Then
                txeCodContabilExportado.Mask = CtaExpmask
            Else
                'Se não há máscara de edição no Repositório do HSIS
                txeCodContabilExportado.Mask = "CCCCCCCCCCCCCCCCC"
            End If

            txCodContabilManad.Text = Trim(.CodContabilManad)
            txtCodTerceiro.Text = .CodTerceiro
            txtCodTipoLancamento.Text = .CodTipoLancamento
            If CTLib.P_CstGlb = "CST0002" Then
                txContaOrcam.Text = .Reserva
            End If

            If CTLib.P_CstGlb = "CST0001" Then
                txContaOrcam.Text = .Reserva
            End If

            If CTLib.P_CstGlb = "CST0015" Then
                txContaOrcam.Text = .Reserva
            End If

            If CTLib.P_CstGlb = "CST0016" Then
                txContaOrcam.Text = .Reserva
            End If
            If CTLib.P_CstGlb = "CST0018" Then
                txContaOrcam.Text = .Reserva
            End If
            If CTLib.P_CstGlb = "CST0003" Then
                txContaOrcam.Text = .Reserva
            End If
            If CTLib.P_CstGlb = "CST0045" Then
                txContaOrcam.Text = .Reserva
            End If

            If CTLib.P_CstGlb = "CST0017" Then
                txContaOrcam.Text = .Reserva
            End If

            If CTLib.P_CstGlb = "CST0041" Then
                txContaOrcam.Text = .Reserva
            End If
            If CTLib.P_CstGlb = "CST0006" Then
                txContaOrcam.Text = .Reserva
            End If
            If CTLib.P_CstGlb = "CST0087" Then
                txContaOrcam.Text = .Reserva
            End If
            If CTLib.P_CstGlb = "CST0140" Then
                txContaOrcam.Text = .Reserva
            End If
            If CTLib.P_CstGlb = "CST0172" Then
                txContaOrcam.Text = .Reserva
            End If
            If CTLib.P_CstGlb = "CST0212" Then
                txContaOrcam.Text = .Reserva
            End If
            If CTLib.P_CstGlb = "CST0132" Then
                txContaOrcam.Text = .Reserva
            End If


            txCodHistorico.Text = oCtaCtbl.CodHistorico
            txCodComplHistorico.Text = .CodComplHistorico
        End With
        ' The descriptions are looked up after the With block, from the codes now in the boxes:
        ' type 0 for the history, type 1 for the complement.
        lblHist.Caption = CR77Lib.oModObj.CR_fGetDescrHistCtbl(CR77Lib.P_EmpPlnContbl, txCodHistorico.Text, 0)
        lblCmplHist.Caption = CR77Lib.oModObj.CR_fGetDescrHistCtbl(CR77Lib.P_EmpPlnContbl, txCodComplHistorico.Text, 1)
Sair:
        lfLoading = False
        '*** Restaura cursor ***
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        txeCodContaEstrutDetalhe.Enabled = False
        Exit Sub

Trata_Erro:
        '*** Trata erro ***
        CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbOKOnly, "Exibição da Tela", 0)
        Resume Sair
    End Sub

    Private Sub LWConta_GotFocus() Handles LWConta.GotFocus
        If lfModoEdicao = 0 Then
        End If

    End Sub

    ''' <summary>
    ''' Clicking the root, a node with no parent, clicks crCls to return to browsing. Clicking a
    ''' child stores its Tag as the current detail code before clicking crQry, so the handler that
    ''' button triggers finds the key already set. Errors are ignored.
    ''' </summary>
    Private Sub LWConta_NodeClick(ByVal Node As VBLibrary.VB6Node) Handles LWConta.NodeClick

        '*** Ignora erro ***
        On Error Resume Next

        If Node.Parent Is Nothing Then
            'Activate a Browse ToolBar
            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCls)
        Else
            vrCodContaEstrutDetalhe = Node.Tag
            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crQry)
        End If

    End Sub

    ''' <summary>
    ''' Applies a picklist result. Status True means a selection, with Retorno1 the code and
    ''' Retorno2 the description, and Indice is the cmdPlst index. For 1, 2, 4 and 5 the code goes
    ''' to the hidden field and the description to the box; for filial and cost centre the box shows
    ''' the code. History picks also go to CTLib for the next INCLUI. The pointer is reset on both
    ''' outcomes.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        If Status = True Then
            Select Case Indice
                Case 0
                    txCaracOrgFilial.Text = PL1.Retorno1
                Case 1
                    vrCaracFuncTipoSalar = PL1.Retorno1
                    txCaracFuncTipoSalar.Text = PL1.Retorno2
                Case 2
                    vrCaracFuncCodMaoObra = PL1.Retorno1
                    txCaracFuncCodMaoObra.Text = PL1.Retorno2
                Case 3
                    vrCaracOrgCentroCusto = PL1.Retorno1
                    txCaracOrgCentroCusto.Text = vrCaracOrgCentroCusto
                Case 4
                    vrCaracFuncCodReceb = PL1.Retorno1
                    txCaracFuncCodReceb.Text = PL1.Retorno2
                Case 5
                    vrCaracFuncTipoPessoa = PL1.Retorno1
                    txCaracFuncTipoPessoa.Text = PL1.Retorno2
                Case 6
                    txCodHistorico.Text = PL1.Retorno1
                    lblHist.Caption = PL1.Retorno2
                    CTLib.F_ctaCodHistorico = PL1.Retorno1
                    CTLib.F_ctaDenHistorico = PL1.Retorno2
                Case 7
                    txCodComplHistorico.Text = PL1.Retorno1
                    lblCmplHist.Caption = PL1.Retorno2
                    CTLib.F_ctaCodComplHistorico = PL1.Retorno1
                    CTLib.F_ctaDenComplHistorico = PL1.Retorno2
            End Select
        Else
            '*** Opção para Cancelar ***
        End If

        'Restaura o ponteiro
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Picklist errors are shown with the critical icon, and the pointer set by cmdPlst_Click is
    ''' reset here as well.
    ''' </summary>
    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        '*** Trata erro ***
        CR77Lib.oErr.CR_ExibeErros(CodErro, Descricao, vbCritical, "Picklist", 0)

        'Restaura o ponteiro
        MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Pressing Enter (key code 13) in the cost-centre box copies the typed code and checks it at
    ''' once. SALVA repeats the same existence checks, so the message here does not by itself stop a
    ''' save.
    ''' </summary>
    Private Sub txCaracOrgCentroCusto_KeyPress(ByRef KeyAscii As Short) Handles txCaracOrgCentroCusto.KeyPress
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            '*** Atribui Máscara e Caracteristica Organizacional ***
            vrCaracOrgCentroCusto = txCaracOrgCentroCusto.Text

            '*** Verifica Centro de Custo ***
            If CTLib.F_ctbCaractOrganiz = 20 Then
                ' Characteristic 20 holds a project here, so it is checked against projects.
                If CR77Lib.oModObj.CR_fGetNomeProjeto(vrCaracOrgCentroCusto) = "" Then
                    CR77Lib.oErr.CR_Msg(24, vbCritical, "Crítica")
                End If
            Else
                Dim vrNomeCCusto As String = CR77Lib.oModObj.CR_fGetNomeCCusto(CR77Lib.P_EmpCCusto, vrCaracOrgCentroCusto)

                '*** Teste ***
                If vrNomeCCusto = "" Then
                    CR77Lib.oErr.CR_Msg(312, vbCritical, "Crítica")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears every editable field with lfLoading raised, resets iAltContaExp and the mode, and
    ''' removes the masks before the texts so the empty text fits; the key frame is disabled.
    ''' Clearing the detail box re-derives vrCodContaEstrutDetalhe through its Change handler, while
    ''' the functional vr* codes keep their values until a picklist or sMostraTela replaces them.
    ''' </summary>
    Private Sub sLimpaTela()
        lfLoading = True
        '*** Limpa campos da tela ***
        frChvAcesso.Enabled = False
        txCaracOrgFilial.Text = ""
        txCaracOrgCentroCusto.Text = ""
        txCaracFuncTipoSalar.Text = ""
        txCaracFuncCodReceb.Text = ""
        txCaracFuncTipoPessoa.Text = ""
        txCaracFuncCodMaoObra.Text = ""
        txContaOrcam.Text = ""
        txCodHistorico.Text = ""
        txCodComplHistorico.Text = ""
        lblHist.Caption = ""
        lblCmplHist.Caption = ""

        iAltContaExp = 0
        '*** Desabilita Modo Edição ***
        lfModoEdicao = 0
        txCodContabilManad.Text = ""
        txeCodContaEstrutDetalhe.Mask = ""
        txeCodContaEstrutDetalhe.Text = ""
        txeCodContabilExportado.Mask = ""
        txeCodContabilExportado.Text = ""
        txtCodTerceiro.Text = ""
        txtCodTipoLancamento.Text = ""
        lfLoading = False
    End Sub

    ''' <summary>
    ''' Typed cost-centre codes reach vrCaracOrgCentroCusto here even without Enter, so SALVA's
    ''' checks see them.
    ''' </summary>
    Private Sub txCaracOrgCentroCusto_LostFocus() Handles txCaracOrgCentroCusto.LostFocus
        vrCaracOrgCentroCusto = txCaracOrgCentroCusto.Text
    End Sub
    ''' <summary>
    ''' Like the other guarded Change handlers below, a user edit switches to the edit toolbar,
    ''' while programmatic fills are ignored through lfLoading.
    ''' </summary>
    Private Sub txCodComplHistorico_Change() Handles txCodComplHistorico.Change
        If lfLoading = False Then
            'Activate the ToolBar
            CRTBAR1.CR_SetBarra("2021100")
        End If
    End Sub

    Private Sub txCodContabilManad_Change() Handles txCodContabilManad.Change
        If lfLoading = False Then
            'Activate the ToolBar
            CRTBAR1.CR_SetBarra("2021100")
        End If
    End Sub

    ''' <summary>
    ''' Leaving the MANAD box refreshes vrCodContabilExportado from the exported-code box, whatever
    ''' the value of iAltContaExp.
    ''' </summary>
    Private Sub txCodContabilManad_LostFocus() Handles txCodContabilManad.LostFocus
        vrCodContabilExportado = CRLib80.CRBiblioteca.GetTextBoxValue(txeCodContabilExportado)

    End Sub

    ''' <summary>
    ''' This handler and txeCodContaEstrutDetalhe_Change both handle the same event: this one
    ''' switches the toolbar only for user edits, and the other always refreshes the code.
    ''' </summary>
    Private Sub txCodContaEstrutDetalhe_Change() Handles txeCodContaEstrutDetalhe.Change
        If lfLoading = False Then
            'Activate the ToolBar
            CRTBAR1.CR_SetBarra("2021100")
        End If

    End Sub
    Private Sub txCodHistorico_Change() Handles txCodHistorico.Change
        If lfLoading = False Then
            'Activate the ToolBar
            CRTBAR1.CR_SetBarra("2021100")

        End If
    End Sub

    Private Sub txContaOrcam_Change() Handles txContaOrcam.Change
        If lfLoading = False Then
            'Activate the ToolBar
            CRTBAR1.CR_SetBarra("2021100")
        End If
    End Sub

    Private Sub txeCodContabilExportado_Change() Handles txeCodContabilExportado.Change
        If lfLoading = False Then
            'Activate the ToolBar
            CRTBAR1.CR_SetBarra("2021100")

            ' Marks the exported code as changed by the user, so SALVA reads it from the box.
            iAltContaExp = 1

        End If
    End Sub

    ''' <summary>
    ''' Not guarded by lfLoading, so programmatic fills and clears also rewrite
    ''' vrCodContaEstrutDetalhe.
    ''' </summary>
    Private Sub txeCodContaEstrutDetalhe_Change() Handles txeCodContaEstrutDetalhe.Change

        vrCodContaEstrutDetalhe = CRLib80.CRBiblioteca.GetTextBoxValue(txeCodContaEstrutDetalhe)
    End Sub
    Private Sub txeCodContabilExportado_KeyDown(ByRef keyCode As Short, ByRef shift As Short) Handles txeCodContabilExportado.KeyDown

    End Sub

    Private Sub txeCodContaEstrutDetalhe_GotFocus() Handles txeCodContaEstrutDetalhe.GotFocus
    End Sub

    ' Comandos mascarados não incrementam SelLength
    ' Esse corrige
    Private Sub txeCodContabilExportado_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txeCodContabilExportado.Enter
        ' SelectAll is queued with BeginInvoke so it runs after the Enter event completes, once
        ' the control's own focus handling has placed the caret.
        Me.BeginInvoke(New Action(Sub() SetMaskedTextBoxSelectAll(CType(sender, System.Windows.Forms.MaskedTextBox))))

    End Sub

    Private Sub SetMaskedTextBoxSelectAll(ByVal txtbox As System.Windows.Forms.MaskedTextBox)
        txtbox.SelectAll()
    End Sub

    Private Sub txeCodContaEstrutDetalhe_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txeCodContaEstrutDetalhe.Enter
        Me.BeginInvoke(New Action(Sub() SetMaskedTextBoxSelectAll(CType(sender, System.Windows.Forms.MaskedTextBox))))
    End Sub

    Private Sub txeCodContabilExportado_GotFocus() Handles txeCodContabilExportado.GotFocus
    End Sub

    Private Sub txtCodTipoLancamento_Change() Handles txtCodTipoLancamento.Change
        If lfLoading = False Then
            'Activate the ToolBar
            CRTBAR1.CR_SetBarra("2021100")
        End If
    End Sub


    Private Sub txtCodTerceiro_Change() Handles txtCodTerceiro.Change
        If lfLoading = False Then
            'Activate the ToolBar
            CRTBAR1.CR_SetBarra("2021100")
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 when the exported mask has more than 17 effective characters, else 0. Each
    ''' backslash escape counts as the backslash plus the character after it, and both are taken off
    ''' the length; scanning resumes after the escaped character, so an escaped backslash is counted
    ''' only once. Example: "999\.999\.99" has length 12 and two escapes, so 12 - 4 = 8 and the
    ''' result is 0. An empty mask gives 0.
    ''' </summary>
    Private Function fValidaMask() As Short
        Dim vrtemp1 As String = CtaExpmask
        Dim vrPos As Short = InStr(CtaExpmask, "\")
        Dim vrPosTotal As Short = 0

        Do While vrPos > 0
            vrPosTotal = vrPosTotal + 2
            vrtemp1 = Mid(vrtemp1, vrPos + 2)
            vrPos = InStr(vrtemp1, "\")
        Loop

        fValidaMask = 0
        ' For example, a 20-character mask with one escape gives 20 - 2 = 18, which is above 17,
        ' so the result is 1.
        If (VBLibrary.VB6Methods.Len6(CtaExpmask) - vrPosTotal) > 17 Then
            fValidaMask = 1
        End If
    End Function
End Class
