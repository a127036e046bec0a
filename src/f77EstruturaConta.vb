' Maintains the master accounts of an accounting structure inside one chart of accounts of the
' company in P_EmpPlnContbl. A pick list chooses the chart, and sMostraContas fills the tree with
' every master account of that chart. Clicking a node loads that account into the edit controls
' through sMostraTela. The toolbar handler switches between include and edit modes and saves or
' deletes through the shared oCtaEstr record. While code fills controls, lfLoading is raised so
' their change handlers do not mark the record as changed. Linked detail accounts block deleting a
' master account or changing its organizational scope.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports CRLib80
Imports CR77Lib
Imports VBLibrary
Imports VBLibrary.VB6.Support

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
Friend Class f77EstruturaConta
	Inherits VB6Form

    'SOLICITACAO
    Dim oCtaEstr As New oContaEstrut
    ''' <summary>
    ''' Only receives its connection and database class in Form_Load.
    ''' </summary>
    Dim oTpPlano As New o77TipoPlanoContabil
	Dim iOperIncl As Short
    ''' <summary>
    ''' 0 while browsing (set by Form_Load and sLimpaTela); any nonzero value makes node clicks and
    ''' the detail-account button refuse with message 202.
    ''' </summary>
    Dim lfModoEdicao As Short
	''' <summary>
	''' Raised while code writes to controls so that their Click and Change handlers skip marking
	''' the record as changed.
	''' </summary>
	Dim lfLoading As Boolean
    ''' <summary>
    ''' Both filled by CR_fGetMascEdicao in Form_Load; the mask goes to the code text box and the
    ''' format, prefixed with "!", shapes the codes shown in the tree.
    ''' </summary>
    Dim CtaEstrmask As String = ""
    Dim CtaEstrformat As String = ""
	''' <summary>
	''' One-shot flag that makes the combo's Click handler ignore the event raised when that handler
	''' itself restores the previous position.
	''' </summary>
	Dim IdPlC As Boolean
    Dim lsUsrPrivInd As String = ""
    Dim AbrAnt As Short

	''' <summary>
	''' lContReg counts master accounts added to the tree; lNroReg keeps the count at which the code
	''' in the text box was met, or 0 if it never was.
	''' </summary>
	Dim lContReg, lNroReg As Integer

    '**************************************************************************
	Private Function fNaoPodeAlterar(ByVal pSql As String) As Boolean
		' Starts as True so that a failure before the query finishes still reports that the change
		' is blocked.
		fNaoPodeAlterar = True
		
		On Error GoTo L1
        Dim SQL As String = pSql
		Dim fRs As ADODB.Recordset = CR77LibLogin.HSIS.BDConexao.Execute(SQL, , 0)
        ' Reached only after Execute succeeded; the answer then depends on whether the query
        ' returned any row.
        fNaoPodeAlterar = False
		If Not fRs.EOF Then
            VB6Methods.MsgBox6("Alteração impossível em função da existência de contas contábeis vinculadas!", MsgBoxStyle.Critical, "Crítica")
            fNaoPodeAlterar = True
		End If
		
L0: 
		' Runs on both the normal and the error path, since the error handler resumes here.
		If Not fRs Is Nothing Then fRs.Close()
		fRs = Nothing
		
		Exit Function
L1: 
		' Any database error is shown and treated as "cannot change", so callers never go ahead on
		' a failed check.
		oErr.CR_ExibeErros(ERR.Number, ERR.Description, vbOKOnly, "Verificação de Alteração", 0)
        fNaoPodeAlterar = True
		Resume L0

	End Function

    ''' <summary>The detail accounts of CONTA_CONTABIL that use the master account on screen.</summary>
    Private Function fSqlContasVinculadas() As String
        Dim SQL As String
        SQL = "SELECT ccoCodPlanoContas FROM CONTA_CONTABIL"
        ' Each value has its single quotes doubled so that an apostrophe in a code cannot end the
        ' SQL literal early.
        SQL = SQL & " WHERE ccoCodEmpresa='" & Replace(P_EmpPlnContbl, "'", "''") & "'"
        SQL = SQL & " AND ccoCodPlanoContas='" & Replace(txCodPlanoContas.Text, "'", "''") & "'"
        SQL = SQL & " AND ccoCodContaEstrutMestra='" & Replace(txCodContaEstrutMestra.Text, "'", "''") & "'"
        Return SQL
    End Function
	
	''' <summary>
	''' Rebuilds the tree for the plan in txCodPlanoContas: one root "R" labeled "Contas Mestras"
	''' and one child per master account, keyed "P" plus the code, with the raw code kept in Tag for
	''' LWConta_NodeClick.
	''' </summary>
	Private Sub sMostraContas()
        Dim K As String = ""
		On Error GoTo L1
		
		Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        CrMsgAviso1.Exibe("Aguarde! Carregando a estrutura...")

        LWConta.Nodes.Clear()
        LWConta.Style = MSComctlLib.TreeStyleConstants.tvwTreelinesPlusMinusPictureText
        LWConta.Indentation = 2
        LWConta.LabelEdit = MSComctlLib.LabelEditConstants.tvwManual

        LWConta.ImageList = FMDI.ImageList1

        ' Layout stays suspended during the load; ResumeLayout sits after L0 so both the success
        ' and the error path run it.
        LWConta.SuspendLayout()
        With oCtaEstr
            .CodEmpresa = P_EmpPlnContbl
            .CodPlanoContas = txCodPlanoContas.Text
            ' TotalSet True asks MontaSet for the whole set of the plan; sMostraTela uses False
            ' with a master code to read a single record.
            .TotalSet = True
            .MontaSet()
            ' A nonzero Retorno here leaves the tree empty, because the nodes were already
            ' cleared.
            If .Retorno <> 0 Then
                Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
                GoTo L0
            End If
            Dim wNode As VB6Node
            wNode = LWConta.Nodes.Add(, MSComctlLib.TreeRelationshipConstants.tvwNext, "R", "Contas Mestras", 0, 0)
            wNode.Expanded = True
            wNode.Image = 12
            lNroReg = 0 : lContReg = 0
            ' LeProximo advances the set; the loop ends when Retorno becomes nonzero.
            Do Until .Retorno <> 0
                K = "P" & .CodContaEstrutMestra
                ' For code 101 the key would be "P101" and the label the formatted code, " - ",
                ' then the denomination.
                wNode = LWConta.Nodes.Add("R", MSComctlLib.TreeRelationshipConstants.tvwChild, K, Format6(.CodContaEstrutMestra, "!" & CtaEstrformat) & " - " & .Denominacao)
                wNode.Tag = .CodContaEstrutMestra
                wNode.Image = 11
                wNode.Expanded = True
                lContReg += 1
                ' Records the position of the master account whose code is in the text box, e.g.
                ' the third account added gives 3.
                If .CodContaEstrutMestra = txCodContaEstrutMestra.Text Then lNroReg = lContReg
                .LeProximo()
                ' Lets the window repaint and process messages while a long set is loading.
                VB6Methods.DoEvents6()
            Loop
        End With
L0: 
        LWConta.ResumeLayout()
		CrMsgAviso1.Fecha()
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

		Exit Sub
L1: 
		' Errors are shown, then cleanup at L0 still resumes layout and closes the wait message.
		oErr.CR_ExibeErros(ERR.Number, ERR.Description, vbOKOnly, "Monta Lista Contas Mestras", 0)
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		Resume L0
		
	End Sub
	
    ''' <summary>
    ''' The stored scope is CaractOrganiz, and the combo position is that value minus one, so scope
    ''' 3 is position 2.
    ''' </summary>
    Private Sub cbCaractOrganiz_Click() Handles cbCaractOrganiz.Click
        Dim SQL As String = ""
        If IdPlC Then
            IdPlC = False
            Return
        End If
        ' For any company other than "000", positions 0, 1, 7, 8, 9, 10, 13, 16 and 20 (scopes 1,
        ' 2, 8, 9, 10, 11, 14, 17 and 21) are refused with message 269.
        If P_EmpPlnContbl <> "000" AndAlso (cbCaractOrganiz.ListIndex = 0 Or cbCaractOrganiz.ListIndex = 1 Or cbCaractOrganiz.ListIndex = 7 Or cbCaractOrganiz.ListIndex = 8 Or cbCaractOrganiz.ListIndex = 9 Or cbCaractOrganiz.ListIndex = 10 Or cbCaractOrganiz.ListIndex = 13 Or cbCaractOrganiz.ListIndex = 16 Or cbCaractOrganiz.ListIndex = 20) Then
            oErr.CR_Msg(269, vbInformation, "Crítica")
            cbCaractOrganiz.SetFocus()
            Return
        End If
        If P_EmpPlnContbl <> "000" AndAlso (cbCaractOrganiz.ListIndex = 0 Or cbCaractOrganiz.ListIndex = 1 Or cbCaractOrganiz.ListIndex = 7 Or cbCaractOrganiz.ListIndex = 8 Or cbCaractOrganiz.ListIndex = 9 Or cbCaractOrganiz.ListIndex = 10 Or cbCaractOrganiz.ListIndex = 13 Or cbCaractOrganiz.ListIndex = 16 Or cbCaractOrganiz.ListIndex = 20) Then
            oErr.CR_Msg(269, vbInformation, "Crítica")
            cbCaractOrganiz.SetFocus()
            Exit Sub
        End If

        ' A user change outside loading puts the toolbar in the same state the Edit button sets.
        If Not lfLoading Then
            'SOLICITACAO
            CRTBAR1.CR_SetBarra("2021102")
            ' Outside include mode, moving away from the stored scope is checked against linked
            ' detail accounts; if any exist, IdPlC is raised before the old position is restored
            ' so the Click this raises returns at once.
            If lfModoEdicao <> 1 Then
                If cbCaractOrganiz.ListIndex <> oCtaEstr.CaractOrganiz - 1 Then
                    If fNaoPodeAlterar(fSqlContasVinculadas()) Then
                        IdPlC = True
                        cbCaractOrganiz.ListIndex = oCtaEstr.CaractOrganiz - 1
                    End If
                End If
            End If
        End If
    End Sub
	
	''' <summary>
	''' Same pattern as the other check boxes, the option buttons and the description field: a user
	''' change outside loading gives the toolbar the Edit state.
	''' </summary>
	Private Sub chkNaoPartManad_Click() Handles chkNaoPartManad.Click
        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2021102")
        End If

    End Sub
	
	Private Sub ckIDCaracFuncCodMaoObra_Click() Handles ckIdCaracFuncCodMaoObra.Click
        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2021102")
        End If
	End Sub
	
	Private Sub ckIdCaracFuncCodReceb_Click() Handles ckIdCaracFuncCodReceb.Click
        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2021102")
        End If
	End Sub
	
	Private Sub ckIdCaracFuncTipoPessoa_Click() Handles ckIdCaracFuncTipoPessoa.Click
        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2021102")
        End If
	End Sub
	
	Private Sub ckIdCaracFuncTipoSalar_Click() Handles ckIdCaracFuncTipoSalar.Click
        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2021102")
        End If
	End Sub
	
	''' <summary>
	''' Passes the plan, the master account and its settings to f77ContaContabil through CTLib
	''' fields, then opens that form modally. The settings come from oCtaEstr, the record last
	''' loaded or saved, not from unsaved control values.
	''' </summary>
	Private Sub cmdCtaDet_Click() Handles cmdCtaDet.Click
		
		' With Resume Next a failing step is skipped, so the pointer is still restored at the end.
		On Error Resume Next
        If lfModoEdicao Then
            oErr.CR_Msg(202, vbInformation, "Crítica")
            Exit Sub
        End If
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        CTLib.F_ctbCodPlanoContas = txCodPlanoContas.Text
        CTLib.F_ctbNomePlanoContas = lblPlano.Caption

        CTLib.F_ctbCodContaEstrutMestra = txCodContaEstrutMestra.Text
        CTLib.F_ctbCaractOrganiz = oCtaEstr.CaractOrganiz
        CTLib.F_ctbIdCaracFuncTipoSalar = oCtaEstr.IdCaracFuncTipoSalar
        CTLib.F_ctbIdCaracFuncCodReceb = oCtaEstr.IdCaracFuncCodReceb
        CTLib.F_ctbIdCaracFuncTipoPessoa = oCtaEstr.IdCaracFuncTipoPessoa
        CTLib.F_ctbIdCaracFuncCodMaoObra = oCtaEstr.IdCaracFuncCodMaoObra
        CTLib.F_ctbParticipaManad = oCtaEstr.Reserva
        ' A Nothing manad code is passed on as an empty string.
        CTLib.F_ctbCodContabilManad = If(oCtaEstr.CodContabilManad, "")
        CTLib.F_ctbUsrPriv = lsUsrPrivInd
        f77ContaContabil.CodContaEstrutMestra = txCodContaEstrutMestra.Text
        f77ContaContabil.Denominacao = txDenominacao.Text
        f77ContaContabil.Show(1, Nothing)
        VB6Methods.DoEvents6()
        Me.Refresh()
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' Refuses while the Novo toolbar button is active. Index 0 opens a pick list of this company's
    ''' plan types whose tplHabilitado is 0 or null; the choice comes back through PL1_Change.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        If CRTBAR1.CR_BotaoAtivo(CRToolBar80.crEnumTBBotoes.crbtNovo) Then
            oErr.CR_Msg(202, vbInformation, "Crítica")
            Exit Sub
        End If
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        PL1.Tipo = CRPLst80.crEnumTipoPickList.crPickList
        PL1.Indice = Index
        Select Case Index
            Case 0
                PL1.Titulo = "Tipos de Plano de Contas"
                PL1.Campo1 = "tplCodPlanoContas"
                PL1.Campo2 = "tplDenominacao"
                PL1.Sql = "TIPO_PLANO WHERE tplCodEmpresa='" & Replace(P_EmpPlnContbl, "'", "''") & "'" & " AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
                PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
        End Select
        PL1.Ativa()
    End Sub

    ''' <summary>
    ''' Connects the pick list and both record objects to the session database, then loads the edit
    ''' mask.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load
        Call CR77Lib.setaHelpContextID(Me)
        Me.Icon = FMDI.Icon
        Me.Left = 45
        Me.Top = 45

        lsUsrPrivInd = PE_Priv.EstrContab
        lblPlano.Caption = ""
        CrMsgAviso1.Inicializa()
        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("2022202")
        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        oCtaEstr.BD = HSIS.BDConexao
        oCtaEstr.TipoBanco = HSIS.BDClasse
        oTpPlano.BD = HSIS.BDConexao
        oTpPlano.TipoBanco = HSIS.BDClasse
        lfModoEdicao = 0
        'SOLICITACAO
        If oModObj.CR_fGetMascEdicao(16, "global", CtaEstrmask, CtaEstrformat) > 0 Then
            'SOLICITACAO
            VB6Methods.MsgBox6("Não há máscara de edição para a Conta Contábil Mestra!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Crítica")
            'SOLICITACAO
            cmdPLst(0).Enabled = False
            ' When no mask exists the form stays open but the plan pick list is disabled and the
            ' scope combo is left empty, so no record can be reached.
            CRTBAR1.CR_SetBarra("2222202")
            Exit Sub
        End If
        'SOLICITACAO
        txCodContaEstrutMestra.Mask = CtaEstrmask
        ' Save stores ListIndex + 1 and sMostraTela selects CaractOrganiz - 1, so each entry's
        ' leading number must equal its position plus one; entries must stay in this order.
        cbCaractOrganiz.AddItem("1-Global com Geração de Registros por Centro de Custo")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 1
        cbCaractOrganiz.AddItem("2-Global com Geração de Registros por Empresa")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 2
        cbCaractOrganiz.AddItem("3-Empresa com Geração de Registros por Centro de Custo")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 3
        cbCaractOrganiz.AddItem("4-Empresa com Geração de Registros por Empresa")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 4
        cbCaractOrganiz.AddItem("5-Filial com Geração de Registros por Centro de Custo")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 5
        cbCaractOrganiz.AddItem("6-Filial com Geração de Registros por Filial")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 6
        cbCaractOrganiz.AddItem("7-Centro de Custo")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 7
        cbCaractOrganiz.AddItem("8-Global com Geração de Registros por Filial")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 8
        cbCaractOrganiz.AddItem("9-Global com Geração de Registros por Filial e Centro de Custo")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 9
        cbCaractOrganiz.AddItem("10-Global com Geração de Registros por C.Custo e M.D.O.")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 10
        cbCaractOrganiz.AddItem("11-Global com Geração de Registros por Empresa e M.D.O.")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 11
        cbCaractOrganiz.AddItem("12-Empresa com Geração de Registros por C.Custo e M.D.O.")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 12
        cbCaractOrganiz.AddItem("13-Empresa com Geração de Registros por Empresa e M.D.O.")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 13
        cbCaractOrganiz.AddItem("14-Global com Geração de Registros por Centro de Resultado")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 14
        cbCaractOrganiz.AddItem("15-Empresa com Geração de Registros por Centro de Resultado")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 15
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 16
        cbCaractOrganiz.AddItem("16-Filial com Geração de Registros por Centro de Resultado")
        cbCaractOrganiz.AddItem("17-Global com Geração de Registros por Colaborador")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 17
        cbCaractOrganiz.AddItem("18-Empresa com Geração de Registros por Colaborador")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 18
        cbCaractOrganiz.AddItem("19-Empresa com Geração de Registros por Filial/Projeto/Colab.")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 19
        cbCaractOrganiz.AddItem("20-Filial/Projeto")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 20
        cbCaractOrganiz.AddItem("21-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Projeto/Atividade")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 21
        cbCaractOrganiz.AddItem("22-Global com Geração de Registros por Projetos")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 22
        cbCaractOrganiz.AddItem("23-Global com Geração de Registros por C.Custos e Projetos")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 23
        cbCaractOrganiz.AddItem("24-Global com Geração de Registros por Filial/CentroCusto/M.D.O.")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 24
        cbCaractOrganiz.AddItem("25-Global com Geração de Registros por Filial/CentroCusto/M.D.O. (Conta p/M.D.O.)")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 25
        cbCaractOrganiz.AddItem("26-Global com Geração de Registros por Filial/CentroCusto/M.D.O./Projeto/Atividade (Conta p/M.D.O.)")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 26
        cbCaractOrganiz.AddItem("27-Global com Geração de Registros por Empresa/Filial/Linha de Negócio/Centro de Custo/Projeto")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 27
        cbCaractOrganiz.AddItem("28-Centro de Custo com Geração de Registros por Filial/CentroCusto")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 28
        cbCaractOrganiz.AddItem("29-Centro de Custo com Geração de Registros por Colaborador")
        cbCaractOrganiz.ItemData(cbCaractOrganiz.NewIndex) = 29
        'SOLICITACAO

        Dim tabOrderManager As New CRTabOrderMgr80.TabOrderManager(Me)
        tabOrderManager.SetTabOrder(CRTabOrderMgr80.TabOrderManager.TabScheme.ColumnsFirst)

    End Sub

    ''' <summary>
    ''' Resets every edit control under lfLoading and returns to browsing mode with the edit frame
    ''' and detail button disabled.
    ''' </summary>
    Private Sub sLimpaTela()
        lfLoading = True
        txCodContaEstrutMestra.Text = ""
        txDenominacao.Text = ""
        'SOLICITACAO
        If P_EmpPlnContbl = "000" Then
            cbCaractOrganiz.ListIndex = 0
        Else
            cbCaractOrganiz.ListIndex = 2
        End If
        opNatureza(0).Value = True
        ckIdCaracFuncTipoSalar.Value = 0
        ckIdCaracFuncCodReceb.Value = 0
        ckIdCaracFuncTipoPessoa.Value = 0
        ckIdCaracFuncCodMaoObra.Value = 0
        chkNaoPartManad.Value = 0
        cmdCtaDet.Enabled = False
        frEdicao.Enabled = False
        frEdicao.Caption = "..."
        lfModoEdicao = 0
        lfLoading = False
    End Sub

    ''' <summary>
    ''' While the Novo button is active, message 1 asks for confirmation; Yes cancels the close and
    ''' clicks Novo instead, No lets the form close.
    ''' </summary>
    Private Sub Form_QueryUnload(ByRef Cancel As Short, ByRef UnloadMode As Short) Handles MyBase.QueryUnload
        If CRTBAR1.CR_BotaoAtivo(CRToolBar80.crEnumTBBotoes.crbtNovo) Then
            If oErr.CR_Msg(1, vbQuestion + vbYesNo, "Aviso") = vbYes Then
                Cancel = True
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crbtNovo)
            End If
        End If
    End Sub

    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload

        On Error Resume Next
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Opens the detail accounts only after a master node has been selected, since only a node
    ''' click enables the button.
    ''' </summary>
    Private Sub LWConta_DblClick() Handles LWConta.DblClick
        If cmdCtaDet.Enabled Then cmdCtaDet_Click()
    End Sub

    ''' <summary>
    ''' Refused while including or editing. The root node has no parent, so clicking it triggers the
    ''' Sair button; any other node loads its code from Tag and enables editing.
    ''' </summary>
    Private Sub LWConta_NodeClick(ByVal Node As VB6Node) Handles LWConta.NodeClick

        On Error Resume Next
        If lfModoEdicao Then
            oErr.CR_Msg(202, vbInformation, "Crítica")
            Exit Sub
        End If
        If IsNothing(Node.Parent) Then
            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crbtSair)
            Exit Sub
        End If
        txCodContaEstrutMestra.Text = Node.Tag
        sMostraTela()
        frEdicao.Enabled = True
        frEdicao.Caption = "Edição"
        cmdCtaDet.Enabled = True
        CRTBAR1.CR_SetBarra("1012101")
        AbrAnt = oCtaEstr.CaractOrganiz
    End Sub

    Private Sub opNatureza_Click(ByRef Index As Short)

        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2021102")
        End If

    End Sub
	
	''' <summary>
	''' Reads the single master account named by the text box and, when found, copies it into the
	''' controls under lfLoading. When Retorno is nonzero the controls keep their previous contents.
	''' </summary>
	Private Sub sMostraTela()
		
		On Error GoTo L0
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        With oCtaEstr
            .CodEmpresa = P_EmpPlnContbl
            .CodPlanoContas = txCodPlanoContas.Text
            .CodContaEstrutMestra = CRBiblioteca.GetTextBoxValue(txCodContaEstrutMestra)
            .TotalSet = False
            .MontaSet()
            If .Retorno = 0 Then
                lfLoading = True
                txDenominacao.Text = .Denominacao
                ' Natureza 1 selects option 0 and 2 selects option 1, matching how Salva derives
                ' it.
                opNatureza(.Natureza - 1).Value = True
                cbCaractOrganiz.ListIndex = .CaractOrganiz - 1
                ckIdCaracFuncTipoSalar.Value = .IdCaracFuncTipoSalar
                ckIdCaracFuncCodReceb.Value = .IdCaracFuncCodReceb
                ckIdCaracFuncTipoPessoa.Value = .IdCaracFuncTipoPessoa
                ckIdCaracFuncCodMaoObra.Value = .IdCaracFuncCodMaoObra
                ' Reserva is stored as the check box value in text, so only "1", after trimming,
                ' ticks the box.
                If Trim(.Reserva) = "1" Then
                    chkNaoPartManad.Value = 1
                Else
                    chkNaoPartManad.Value = 0
                End If
                ' Once a record is shown its code cannot be typed over; only Inclui enables the
                ' field again.
                txCodContaEstrutMestra.Enabled = False
                AbrAnt = .CaractOrganiz - 1
            End If
        End With
        lfLoading = False
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
L0: 
        oErr.CR_ExibeErros(ERR.Number, ERR.Description, vbOKOnly, "Exibição da Tela", 0)
        ' Lowers lfLoading on the error path too, or later user changes would stop being detected.
        lfLoading = False
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' A False Status only restores the pointer. For index 0 the chosen plan code and name are
    ''' stored, the screen is cleared and the tree rebuilt for that plan.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        If Status = False Then
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If
        Select Case Indice
            Case 0
                txCodPlanoContas.Text = PL1.Retorno1
                lblPlano.Caption = PL1.Retorno2
                sLimpaTela()
                sMostraContas()
                CRTBAR1.CR_SetBarra("1022201")
        End Select
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub txCodContaEstrutMestra_LostFocus() Handles txCodContaEstrutMestra.LostFocus

    End Sub

    Private Sub txDenominacao_Change() Handles txDenominacao.Change
        If Not lfLoading Then
            CRTBAR1.CR_SetBarra("2021102")
        End If
    End Sub

    ''' <summary>
    ''' Toolbar buttons, joined in New by AddHandler. lfModoEdicao is 1 while a new master account is
    ''' typed and 2 while the shown one is edited; Salva inserts only in mode 1.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VB6Button)
        ' Every case except SAI ends at L0, which restores the pointer; errors are shown and
        ' resumed there.
        On Error GoTo L1
        Select Case button.Key
            Case "SAI"
                VB6Methods.Unload6(Me)
                Exit Sub
            Case "INCLUI"
                ' Each action is checked against the user's privileges read from
                ' PE_Priv.EstrContab in Form_Load.
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PRIV_INCLUI, 0) Then Exit Sub
                ' sLimpaTela resets the mode to 0, so the mode must be set to 1 after it.
                sLimpaTela()
                lfModoEdicao = 1
                frEdicao.Enabled = True
                frEdicao.Caption = "Inclusão"
                txCodContaEstrutMestra.Enabled = True
                txCodContaEstrutMestra.SetFocus()
                CRTBAR1.CR_SetBarra("2022102")
            Case "EDITA"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.PR_EDITA, 0) Then Exit Sub
                ' Editing keeps the controls as loaded by the last node click; nothing is reread.
                lfModoEdicao = 2
                frEdicao.Enabled = True
                frEdicao.Caption = "Edição"
                CRTBAR1.CR_SetBarra("2021102")
            Case "EXCLUI"
                If Not CR_f76ChecaUsrPriv(lsUsrPrivInd, CRSegMgr80.crEnumPrivilegios.crPrivExclui, 0) Then Exit Sub
                ' Linked detail accounts block the delete before confirmation is asked;
                ' vbDefaultButton2 makes No the default answer.
                If fNaoPodeAlterar(fSqlContasVinculadas()) Then Exit Sub
                If oErr.CR_Msg(12, vbQuestion + vbYesNo + vbDefaultButton2, "Exclusão") = vbYes Then
                    Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                    With oCtaEstr
                        .CodEmpresa = P_EmpPlnContbl
                        .CodPlanoContas = txCodPlanoContas.Text
                        .CodContaEstrutMestra = CRBiblioteca.GetTextBoxValue(txCodContaEstrutMestra)
                        .Exclui()
                        If .Retorno = 0 Then
                            oAudit.CR_Registra("Estrutura Contabilização/Exclui:" & txCodPlanoContas.Text & "-" & .CodContaEstrutMestra)
                            ' After a successful delete, clicking Cancelar clears the screen and
                            ' rebuilds the tree without the removed account.
                            CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
                        End If
                    End With
                End If
            Case "SALVA"
                ' Code and denomination are required; blanks are caught before the record is
                ' touched.
                If Trim(CRBiblioteca.GetTextBoxValue(txCodContaEstrutMestra)) = "" Then
                    oErr.CR_Msg(13, vbInformation, "Crítica")
                    txCodContaEstrutMestra.SetFocus()
                    Exit Sub
                End If
                If Trim(txDenominacao.Text) = "" Then
                    oErr.CR_Msg(14, vbInformation, "Crítica")
                    txDenominacao.SetFocus()
                    Exit Sub
                End If
                Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
                With oCtaEstr
                    .CodEmpresa = P_EmpPlnContbl
                    .CodPlanoContas = txCodPlanoContas.Text
                    .CodContaEstrutMestra = CRBiblioteca.GetTextBoxValue(txCodContaEstrutMestra)
                    .Denominacao = txDenominacao.Text
                    ' Natureza 1 is Débito and 2 Crédito; the scope is the combo position plus one.
                    .Natureza = IIf(opNatureza(0).Value, "1", "2")
                    .CaractOrganiz = cbCaractOrganiz.ListIndex + 1
                    .IdCaracFuncTipoSalar = ckIdCaracFuncTipoSalar.Value
                    .IdCaracFuncCodReceb = ckIdCaracFuncCodReceb.Value
                    .IdCaracFuncTipoPessoa = ckIdCaracFuncTipoPessoa.Value
                    .IdCaracFuncCodMaoObra = ckIdCaracFuncCodMaoObra.Value
                    ' Stored as "0" or "1", the text sMostraTela tests when it sets the check box
                    ' again.
                    .Reserva = CStr(chkNaoPartManad.Value)
                    ' Salva receives 1 for an insert (mode 1) and 0 otherwise.
                    .Salva(IIf(lfModoEdicao = 1, 1, 0))
                    ' A Retorno above 2 is shown as a message code; 0 is audited and followed by
                    ' Cancelar to refresh the tree; 1 and 2 show nothing and leave the form in its
                    ' current mode.
                    If .Retorno > 2 Then
                        oErr.CR_Msg(.Retorno, vbCritical, "Atualização")
                    ElseIf .Retorno = 0 Then
                        oAudit.CR_Registra("Estrutura Contabilização/" & IIf(lfModoEdicao = 1, "Inclui:", "Edita:") & txCodPlanoContas.Text & "-" & .CodContaEstrutMestra)
                        CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.crCancelar)
                    End If
                End With
            Case "CANCELA"
                ' Clears the screen and rebuilds the tree from the database, discarding any
                ' unsaved changes.
                sLimpaTela()
                sMostraContas()
                CRTBAR1.CR_SetBarra("1022201")
            Case "IMPRIME"
                ' The report form prints either every plan or the one in F_ctbCodPlanoContas.
                CTLib.F_ctbCodPlanoContas = txCodPlanoContas.Text
                ' Shown non-modally, so this form stays usable while the report form is open.
                f77EstruturaContaImprime.Show(0, Nothing)
        End Select
L0:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
L1:
        oErr.CR_ExibeErros(ERR.Number, ERR.Description, vbCritical, "Operação", 0)
        Resume L0
    End Sub

End Class
