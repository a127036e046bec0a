' Loads the detail records of one financial title into the GridDet flex grid on this form.
' sCarregaDet puts the login connection and the current title's keys from CTLib onto oMovDetalhe,
' runs its query with MontaSet, then builds the grid with sMontaGrid. When rows come back, it sets
' the column alignments and appends one tab-separated grid row per record, moving forward with
' LeProximo. It then sizes the grid and updates the toolbar and field state. Any runtime error is
' reported through CR77Lib.oErr and the routine ends at the sair label.
Option Strict Off
Option Explicit On
Partial Friend Class f77MovimentoFinDet
	Inherits VBLibrary.VB6Form
	''' <summary>
	''' Holds the return value of CR_ExibeErros in the error handler; it is not read in this
	''' routine.
	''' </summary>
	Dim x As Object

    ''' <summary>
    ''' Run MontaSet and then walk the records with Retorno and LeProximo. The grid layout comes
    ''' from sMontaGrid, so the column order built here must match the column indexes used below.
    ''' </summary>
    Public Sub sCarregaDet()
        'Carrega os valores do recordset nos objetos do grid
        Dim i As Short
        ' From here on, any runtime error jumps to trata_erro. The error is shown to the user
        ' there instead of being raised to the caller.
        On Error GoTo trata_erro
        'UPGRADE_NOTE: Object oMovDetalhe ainda não foi atribuído. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1DBD4ED1-CC28-48FE-BF6A-61C522419F04"'
        With oMovDetalhe
            ' The connection and class come from the logged-in session (CR77LibLogin.HSIS). They
            ' are set together with the key fields before MontaSet is called.
            .BDConexao = CR77LibLogin.HSIS.BDConexao
            .BDClasse = CR77LibLogin.HSIS.BDClasse
            ' Only the generation date is trimmed. The time, competence, payment kind and title
            ' are copied as they are.
            .ID_DATA_GERACAO = Trim(CTLib.sDataGer)
            .ID_HORA_GERACAO = CTLib.sHora_Geracao
            .ID_EMP_CODIGO_HUMANUS = CR77LibLogin.HSIS.CodEmpresa
            .ID_COMPETENCIA = CTLib.sCompetencia
            .ID_ESPECIE_PAGAMENTO = CTLib.sEspecie_Pagamento
            .ID_TITULO = CTLib.sTitulo
            .ID_LINHA = ""
            .TotalSet = True

            ' MontaSet runs with the properties just assigned, and its outcome is read from
            ' Retorno right after.
            .MontaSet()

            'UPGRADE_WARNING: Couldn't resolve default property of object oMovDetalhe.CSQLMove.Retorno. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If .Retorno Then
                ' This branch still builds the grid layout and sizes it, then leaves at once with
                ' Exit Sub. So CR_SetBarra, sBloqueiaCampos, sDefineTamCampo and the mouse pointer
                ' reset at sair are not run on this path.
                sMontaGrid()
                'UPGRADE_WARNING: Couldn't resolve default property of object GridDet.Height. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                'UPGRADE_WARNING: Couldn't resolve default property of object GridDet.Rows. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                GridDet.Rows = CInt(Me.GridDet.Height / 230)
                Exit Sub
            Else
                sMontaGrid()
                ' Alignments are set for column indexes 0 to 65. Index 10 holds the formatted
                ' amount and is the only column aligned right. The others are centered or
                ' left-aligned at the bottom, and each must line up with the cell order built in
                ' AddItem below.
                GridDet.set_ColAlignment(0, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(1, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(2, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(3, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(4, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(5, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(6, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(7, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(8, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(9, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(10, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignRightCenter)
                GridDet.set_ColAlignment(11, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(12, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(13, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(14, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(15, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(16, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(17, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(18, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(19, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(20, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(21, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(22, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(23, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(24, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(25, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(26, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(27, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(28, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(29, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(30, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(31, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(32, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(33, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(34, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(35, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(36, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(37, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(38, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(39, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(40, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(41, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(42, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(43, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(44, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(45, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(46, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(47, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(48, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(49, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(50, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(51, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(52, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(53, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(54, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(55, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(56, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(57, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(58, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(59, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(60, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(61, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                GridDet.set_ColAlignment(62, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(63, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(64, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom)
                GridDet.set_ColAlignment(65, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterBottom)
                ' Each pass adds the current record and then calls LeProximo. The loop depends on
                ' LeProximo changing Retorno to a nonzero value once no record is left. i starts
                ' at 0 (the Short default) and ends as the number of rows added.
                While .Retorno = 0
                    i = i + 1
                    'UPGRADE_WARNING: Couldn't resolve default property of object GridDet.AddItem. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                    GridDet.AddItem(.ID_DATA_GERACAO & " " & vbTab & .ID_HORA_GERACAO & vbTab & .ID_TITULO & vbTab & .ID_SERIE & vbTab & .ID_ESPECIE_PAGAMENTO & vbTab & .ID_ESPECIE_PAGAMENTO_DENOM & vbTab & .ID_FILIAL_CODIGO_HUMANUS & vbTab & .ID_FILIAL_DENOMINACAO_HUMANUS & vbTab & .ID_CENTRO_CUSTO_CODIGO & vbTab & .ID_CENTRO_CUSTO_DENOMINACAO & vbTab & VBLibrary.VB6Methods.Format6(.ID_VALOR, "#,###.00", 0, 0) & vbTab & .ID_EMP_COD_FIN_CONTABIL & vbTab & .ID_EMP_RAZAO_SOC_FIN_CONT & vbTab & .ID_EMP_SUP_FIN_CONTABIL & vbTab & .ID_FILIAL_COD_FIN_CONTABIL & vbTab & .ID_FILIAL_SUP_FIN_CONTABIL & vbTab & .ID_COMPETENCIA & vbTab & .ID_SIGLA_AREA & vbTab & CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & vbTab & .ID_SIGLA_PAGAMENTO & vbTab & CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO) & vbTab & .ID_CALENDARIO & vbTab & .ID_CALENDARIO_DENOMINACAO & vbTab & .ID_FLOUT & vbTab & .ID_FLOUT_SINAL & vbTab & .ID_FLOUT_A_P & vbTab & .ID_NATUREZA_DESPESA & vbTab & .ID_NATUREZA_DESPESA_DENOM & vbTab & .ID_LINHA & vbTab & .ID_DATA_EMISSAO & vbTab & .ID_DATA_VENCIMENTO & vbTab & .ID_INVOICE & vbTab & .ID_STATUS_TITULO & vbTab & CR77Lib.oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", .ID_STATUS_TITULO) & vbTab & .ID_MOEDA & vbTab & CR77Lib.oModObj.CR_f77GetDescrFinanc(2, "INDIC_ECONOMICO", .ID_MOEDA) & vbTab & .ID_TIPO_FORNECEDOR & vbTab & .ID_FORNECEDOR_CODIGO & vbTab & If(.ID_TIPO_FORNECEDOR = "G", .ID_RAZAO_SOCIAL_FORNECEDOR, "") & vbTab & .ID_TIPO_PESSOA_COLABORADOR & vbTab & .ID_MATRICULA_COLABORADOR & vbTab & If(.ID_TIPO_FORNECEDOR = "I", .ID_RAZAO_SOCIAL_FORNECEDOR, "") & vbTab & .ID_CPF_COLABORADOR & vbTab & .ID_SITUACAO_COLABORADOR & vbTab & .ID_SIT_COLAB_DENOMINACAO & vbTab & .ID_NATUREZA_LANCAMENTO & vbTab & .ID_CONTA_CONTABIL & vbTab & .ID_HISTORICO_CONTABIL & vbTab & .ID_CLASSE_FINANCEIRA_CODIGO & vbTab & .ID_MAOOBRA_CODIGO & vbTab & .ID_MAOOBRA_DENOMINACAO & vbTab & .ID_TIME_CODIGO & vbTab & .ID_TIME_DENOMINACAO & vbTab & .ID_PROJETO_CODIGO & vbTab & .ID_PROJETO_DENOMINACAO & vbTab & .ID_PROJETO_ATIVIDADE_CODIGO & vbTab & .ID_PROJETO_ATIVIDADE_DENOM & vbTab & .ID_PATR_AFETACAO_CODIGO & vbTab & .ID_APROVADOR_CODIGO & vbTab & .ID_APROVADOR_DENOMINACAO & vbTab & .ID_APROVADOR_EMAIL & vbTab & .ID_USR_HUMANUS_GERADOR & vbTab & .ID_USR_HUMANUS_GERADOR_DENOM & vbTab & .ID_USR_HUMANUS_GERADOR_EMAIL & vbTab & .ID_TEXTO_ERRO & vbTab & vbTab & .ID_DATA_SYSTEM, -1)
                    ' Advances oMovDetalhe to the next record and updates Retorno, which the While
                    ' condition checks again.
                    .LeProximo()
                End While

                ' With fewer than 11 records, the row count is set again from the grid height, as
                ' in the empty-result branch. For example, 4 records in a grid 2300 high give 10
                ' rows. With 11 or more records, Rows is left as AddItem built it.
                If i < 11 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object GridDet.Height. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object GridDet.Rows. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                    GridDet.Rows = CInt(Me.GridDet.Height / 230)
                End If
            End If

            ' Reached only when the first Retorno after MontaSet was zero. The toolbar state
            ' string is passed to CR_SetBarra as it is.
            CRTBAR1.CR_SetBarra("2222200")
            ' The extra parentheses make True an evaluated expression, so it is passed by value
            ' even if the parameter is declared ByRef.
            Call sBloqueiaCampos((True))
            ' Runs after the fields are locked, as the last step before the shared exit.
            Call sDefineTamCampo()
        End With

' Shared exit for the normal end of the Else path and for the error handler's Resume. It restores
' the default mouse pointer.
sair:
        'UPGRADE_WARNING: Couldn't resolve default property of object Me.MousePointer. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        ' Stops execution here so it does not fall through into the error handler.
        Exit Sub

' Reached only through On Error. Err still holds the number and description of the failure at this
' point.
trata_erro:
        'UPGRADE_WARNING: Couldn't resolve default property of object ?Err.Number. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        'UPGRADE_WARNING: Couldn't resolve default property of object ?Err.Description. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        'UPGRADE_WARNING: Couldn't resolve default property of object ?oErr.CR_ExibeErros. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        x = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "CarregaDetalhe", 0)
        ' Resume clears the error state and continues at sair, so the mouse pointer is reset even
        ' after a failure.
        Resume sair
    End Sub

End Class
