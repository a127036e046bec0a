' Loads a read-only detail grid of financial movement lines for one generated title when the form
' opens. The oMovDetalhe object is filled with the connection from HSIS and with key values from
' form-level variables, then MontaSet builds its set and LeProximo advances through it until
' Retorno leaves DAO_FLD_OK. Each record becomes one tab-separated grid row, after which the
' fields are locked and sized. Any runtime error is shown through oErr and then leaves through the
' same exit label as the normal path.
Imports CR77Lib.CR77Lib
Imports CR77LibAtu.CR77LibAtu
Imports CR77LibLogin.CR77LibLogin
Imports CR77LibView.CR77LibView
Imports VBLibrary.VB6Methods

Partial Friend Class f77MovimentoFinDet
    Inherits VBLibrary.VB6Form

    Private Sub Form_Load() Handles MyBase.Load

        Dim lOcor As Short
        ' Runs before On Error is set, so a failure here is not handled by Erro_Form_Load.
        setaHelpContextID(Me)
        On Error GoTo Erro_Form_Load
        Me.Icon = FMDI.Icon
        CR_s76CenterForm(Me)

        With CTLib.PE_Priv
            ' Kept in a form-level variable rather than a local, so it outlives this event.
            lsUsrPrivInd = .EdcIntegrFin
        End With

        ' CRIA CONEXAO COM A CLASSE CADASTRO ROTINAS FIN
        With oMovDetalhe
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
            ' Only the generation date is trimmed; the other key values are passed as they stand.
            .ID_DATA_GERACAO = Trim(sDataGer)
            .ID_HORA_GERACAO = sHora_Geracao
            .ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa
            .ID_COMPETENCIA = sCompetencia
            .ID_ESPECIE_PAGAMENTO = sEspecie_Pagamento
            .ID_TITULO = sTitulo
            .ID_LINHA = ""
            ' Set before MontaSet so that call already sees it.
            .TotalSet = True

            ' CARREGA TELA
            .MontaSet()

            ' If the first read fails, the grid is still built and padded, but the alignments, the
            ' row loop and the field locking are all skipped.
            If .Retorno <> DAO_FLD_OK Then
                MsgBox6("PC 14", vbInformation, "Aviso")
                sMontaGrid()
                ' Sizes the row count to the control height, e.g. a Height of 2300 gives 10 rows.
                GridDet.Rows = GridDet.Height / 230
                GoTo Form_Load_SAIDA
            End If

            sMontaGrid()
            ' Column indexes here follow the field order of the AddItem string below, so adding or
            ' moving a column means changing both places and sMontaGrid.
            GridDet.ColAlignment(0) = 5
            GridDet.ColAlignment(1) = 5
            GridDet.ColAlignment(2) = 5
            GridDet.ColAlignment(3) = 5
            GridDet.ColAlignment(4) = 5
            GridDet.ColAlignment(5) = 2
            GridDet.ColAlignment(6) = 5
            GridDet.ColAlignment(7) = 2
            GridDet.ColAlignment(8) = 5
            GridDet.ColAlignment(9) = 2
            GridDet.ColAlignment(10) = 7
            GridDet.ColAlignment(11) = 5
            GridDet.ColAlignment(12) = 2
            GridDet.ColAlignment(13) = 5
            GridDet.ColAlignment(14) = 5
            GridDet.ColAlignment(15) = 5
            GridDet.ColAlignment(16) = 5
            GridDet.ColAlignment(17) = 5
            GridDet.ColAlignment(18) = 2
            GridDet.ColAlignment(19) = 5
            GridDet.ColAlignment(20) = 2
            GridDet.ColAlignment(21) = 5
            GridDet.ColAlignment(22) = 2
            GridDet.ColAlignment(23) = 5
            GridDet.ColAlignment(24) = 5
            GridDet.ColAlignment(25) = 5
            GridDet.ColAlignment(26) = 5
            GridDet.ColAlignment(27) = 2
            GridDet.ColAlignment(28) = 5
            GridDet.ColAlignment(29) = 5
            GridDet.ColAlignment(30) = 5
            GridDet.ColAlignment(31) = 5
            GridDet.ColAlignment(32) = 5
            GridDet.ColAlignment(33) = 2
            GridDet.ColAlignment(34) = 5
            GridDet.ColAlignment(35) = 2
            GridDet.ColAlignment(36) = 5
            GridDet.ColAlignment(37) = 5
            GridDet.ColAlignment(38) = 2
            GridDet.ColAlignment(39) = 5
            GridDet.ColAlignment(40) = 5
            GridDet.ColAlignment(41) = 2
            GridDet.ColAlignment(42) = 5
            GridDet.ColAlignment(43) = 5
            GridDet.ColAlignment(44) = 2
            GridDet.ColAlignment(45) = 5
            GridDet.ColAlignment(46) = 5
            GridDet.ColAlignment(47) = 2
            GridDet.ColAlignment(48) = 5
            GridDet.ColAlignment(49) = 5
            GridDet.ColAlignment(50) = 2
            GridDet.ColAlignment(51) = 5
            GridDet.ColAlignment(52) = 2
            GridDet.ColAlignment(53) = 5
            GridDet.ColAlignment(54) = 2
            GridDet.ColAlignment(55) = 5
            GridDet.ColAlignment(56) = 2
            GridDet.ColAlignment(57) = 5
            GridDet.ColAlignment(58) = 5
            GridDet.ColAlignment(59) = 2
            GridDet.ColAlignment(60) = 2
            GridDet.ColAlignment(61) = 5
            GridDet.ColAlignment(62) = 2
            GridDet.ColAlignment(63) = 2
            GridDet.ColAlignment(64) = 2
            GridDet.ColAlignment(65) = 5

            ' lOcor counts the rows added, and the loop ends on the first read that does not
            ' return DAO_FLD_OK.
            Do While .Retorno = DAO_FLD_OK

                lOcor = lOcor + 1

                ' The supplier name goes into column 38 only when ID_TIPO_FORNECEDOR is "G" and
                ' into column 41 only when it is "I", so any other type leaves both empty. The two
                ' consecutive tabs leave an empty column before ID_DATA_SYSTEM. Descriptions for
                ' the area, payment, status and currency codes come from CR_f77GetDescrFinanc. The
                ' value is formatted with the "#,###.00" mask.
                GridDet.AddItem(.ID_DATA_GERACAO & " " & vbTab & .ID_HORA_GERACAO & vbTab & .ID_TITULO & vbTab & .ID_SERIE & vbTab & .ID_ESPECIE_PAGAMENTO & vbTab & .ID_ESPECIE_PAGAMENTO_DENOM & vbTab & .ID_FILIAL_CODIGO_HUMANUS & vbTab & .ID_FILIAL_DENOMINACAO_HUMANUS & vbTab & .ID_CENTRO_CUSTO_CODIGO & vbTab & .ID_CENTRO_CUSTO_DENOMINACAO & vbTab & Format6(.ID_VALOR, "#,###.00", 0, 0) & vbTab & .ID_EMP_COD_FIN_CONTABIL & vbTab & .ID_EMP_RAZAO_SOC_FIN_CONT & vbTab & .ID_EMP_SUP_FIN_CONTABIL & vbTab & .ID_FILIAL_COD_FIN_CONTABIL & vbTab & .ID_FILIAL_SUP_FIN_CONTABIL & vbTab & .ID_COMPETENCIA & vbTab & .ID_SIGLA_AREA & vbTab & oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA) & vbTab & .ID_SIGLA_PAGAMENTO & vbTab & oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO) & vbTab & .ID_CALENDARIO & vbTab & .ID_CALENDARIO_DENOMINACAO & vbTab & .ID_FLOUT & vbTab & .ID_FLOUT_SINAL & vbTab & .ID_FLOUT_A_P & vbTab & .ID_NATUREZA_DESPESA & vbTab & .ID_NATUREZA_DESPESA_DENOM & vbTab & .ID_LINHA & vbTab & .ID_DATA_EMISSAO & vbTab & .ID_DATA_VENCIMENTO & vbTab & .ID_INVOICE & vbTab & .ID_STATUS_TITULO & vbTab & oModObj.CR_f77GetDescrFinanc(1, "FIN_STATUSTIT", .ID_STATUS_TITULO) & vbTab & .ID_MOEDA & vbTab & oModObj.CR_f77GetDescrFinanc(2, "INDIC_ECONOMICO", .ID_MOEDA) & vbTab & .ID_TIPO_FORNECEDOR & vbTab & .ID_FORNECEDOR_CODIGO & vbTab & If(.ID_TIPO_FORNECEDOR = "G", .ID_RAZAO_SOCIAL_FORNECEDOR, "") & vbTab & .ID_TIPO_PESSOA_COLABORADOR & vbTab & .ID_MATRICULA_COLABORADOR & vbTab & If(.ID_TIPO_FORNECEDOR = "I", .ID_RAZAO_SOCIAL_FORNECEDOR, "") & vbTab & .ID_CPF_COLABORADOR & vbTab & .ID_SITUACAO_COLABORADOR & vbTab & .ID_SIT_COLAB_DENOMINACAO & vbTab & .ID_NATUREZA_LANCAMENTO & vbTab & .ID_CONTA_CONTABIL & vbTab & .ID_HISTORICO_CONTABIL & vbTab & .ID_CLASSE_FINANCEIRA_CODIGO & vbTab & .ID_MAOOBRA_CODIGO & vbTab & .ID_MAOOBRA_DENOMINACAO & vbTab & .ID_TIME_CODIGO & vbTab & .ID_TIME_DENOMINACAO & vbTab & .ID_PROJETO_CODIGO & vbTab & .ID_PROJETO_DENOMINACAO & vbTab & .ID_PROJETO_ATIVIDADE_CODIGO & vbTab & .ID_PROJETO_ATIVIDADE_DENOM & vbTab & .ID_PATR_AFETACAO_CODIGO & vbTab & .ID_APROVADOR_CODIGO & vbTab & .ID_APROVADOR_DENOMINACAO & vbTab & .ID_APROVADOR_EMAIL & vbTab & .ID_USR_HUMANUS_GERADOR & vbTab & .ID_USR_HUMANUS_GERADOR_DENOM & vbTab & .ID_USR_HUMANUS_GERADOR_EMAIL & vbTab & .ID_TEXTO_ERRO & vbTab & vbTab & .ID_DATA_SYSTEM, -1)

                ' Without this call Retorno would not change and the loop would not end.
                .LeProximo()

            Loop

            ' Applies only to short results, e.g. 4 records with a Height of 3450 reset Rows to
            ' 15, so the grid fills its visible area.
            If lOcor < 11 Then GridDet.Rows = GridDet.Height / 230
            CRTBAR1.CR_SetBarra("2222200")

            ' BLOQUEIA OS CAMPOS PARA NAO PERMITIR QUE O USUARIO ALTERE OS DADOS DA EDC
            Call sBloqueiaCampos(True)

            Call sDefineTamCampo()

        End With

' The success path, the empty-result path and the error handler all end here, so the mouse pointer
' is restored in every case.
Form_Load_SAIDA:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

Erro_Form_Load:
        ' Shows the error with "Form_Load" as the routine name, then returns to the exit label
        ' instead of retrying the failing line.
        x = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Form_Load", 0)
        Resume Form_Load_SAIDA

    End Sub

End Class
