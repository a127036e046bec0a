' Exports payroll amounts per competence month and per rubric subgroup to a semicolon-separated
' text file. The output has either one row per employee, with descriptive columns the user
' chooses, or one row per company, branch and allocation or GRPS break. The Gerar click handler
' validates the form, turns the list selections into arrays and builds one shared FROM/WHERE text
' in Sql. It counts the matching rows for the progress bar, then runs the ordered detail query and
' writes two header lines. Each break's values are summed into a competence-by-subgroup grid,
' written as a line and zeroed, and every exit passes through label L1, which releases the file
' and recordsets.
Option Strict Off
Option Explicit On

Imports ADODB
Imports CRLib80.CRBiblioteca
Imports VBLibrary.VB6Methods
Imports VBLibrary.VB6FileMethods
Imports VBLibrary.VB6ArrayMethods

Partial Friend Class f77ExpFichaFinancNewFlex
	Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Only Index 0 queries the database and writes a file. For any other Index the handler still
    ''' validates the form, fills the selection arrays and calls the four fSel routines, then falls
    ''' through to L1, which only restores the mouse pointer. Each validation failure shows a
    ''' numbered message, moves focus to the offending control and leaves before anything is opened,
    ''' so those early exits need no cleanup.
    ''' </summary>
    Private Sub cmdGerar_Click(ByRef Index As Short)
        'Declaração de VARIÁVEIS
        Dim i As Short
        Dim n As Integer
        Dim k As Short
        Dim arq As Short
        Dim Mes As Short
        Dim Ano As Short
        Dim NroAuxTpFolha As Short
        Dim vtTpFolha As Short
        Dim k1 As Integer
        Dim NroProgr As Short
        Dim IdxCompet As Short
        Dim IdxSubGrupo As Short
        Dim vAux_SubGrupo As Short
        Dim TotSubGrupos As Short
        Dim CompetAntes As Short
        Dim SubGrupoAntes As Short
        Dim Ruptura As Short
        Dim CompetA, CompetF, DtFinal As Object
        Dim UltimoDiaMesFinal As Short
        Dim addReg As Object
        Dim DtAdmissao As Object
        Dim NroAuxFunc As Integer
        Dim DtDem As Object
        Dim CodPessoa_Antes As Integer
        Dim CodLotacao_Antes As String
        Dim NroFilial_Antes As Short
        Dim Empresa_Antes As String
        Dim aux As String
        Dim DescrCargo As String
        Dim CodCargo As String
        Dim CodTurno As Object
        Dim DescrTurno As String
        Dim DescrTipoPessoa As String
        Dim codgrps As Object
        Dim DescrReceb As Object
        Dim CodDisciplFuncionario As Object
        Dim DescrEscala As Object
        Dim vSQL As String
        Dim CodCCusto As String
        Dim DescrCCusto As String
        Dim NroChapa As String
        Dim PerAquisitivo As Object
        Dim LimiteQuebraFinal As String
        Dim NomeCateg As String
        Dim DescrOcorr As String
        Dim DescrOcorrGrp As String
        Dim ImprimeRef As Boolean
        Dim DescrOcorrGFIP As String
        Dim NroCartTrab As String
        Dim SerieCartTrab As String
        Dim DtAdmCartTrab As Object
        Dim UFCTPS As String
        Dim codSuperv As Integer
        Dim CodAg, NroAg, NomeAg As String
        Dim CodPessoaSuperv As String
        Dim CodBcoAg As String
        Dim DtPagto As Object
        Dim LotacaoEnviada As Boolean
        Dim Sexo As String
        Dim CodIDFuncional, DtIDFuncional As String
        Dim CodDigCCorr As String
        Dim NomeReduzido As String
        Dim CodSitDescr, DescrSit, CodSitDescrAux As String
        Dim DtAfast, DtAfastFim, DtAdm, DtAdmFim, DtDemOcorr, DtDemFim As Object
        Dim CodOcorrSituacaoPessoa As String
        Dim DtOcorrSituacao, DtOcorrSituacaoFim As Object
        Dim RetCampoUsuario As String
        Dim vAux() As String
        Dim CodEmp_PSobe, CodUnNeg, NomeUnNeg, ValorSalario As String
        Dim ValorGrupo(,) As Double
        Dim RetErro As Short

        ' From here on any runtime error jumps to L2. That includes the error the file dialog
        ' raises on cancel, because CancelError is set below. L2 reports every error except 32755
        ' and then resumes at L1, so the file and recordsets are released whichever step failed.
        On Error GoTo L2

        ' Both competence fields are required. The month arithmetic further down reads the first
        ' four characters as the year and the last two as the month, so the text must be all
        ' digits in that order.
        If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompet)) = "" Then
            Call CR77Lib.oErr.CR_Msg(130, vbCritical, "Crítica")
            mskCompet.SetFocus()
            Exit Sub
        End If
        If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompetFinal)) = "" Then
            Call CR77Lib.oErr.CR_Msg(130, vbCritical, "Crítica")
            mskCompetFinal.SetFocus()
            Exit Sub
        End If
        If Trim(txDenomGrupo.Text) = "" Then
            Call CR77Lib.oErr.CR_Msg(24, vbCritical, "Crítica")
            cmdPLst(0).SetFocus()
            Exit Sub
        End If
        ' In the per-employee layout (OptMod(0)) the descriptive columns of every row come from
        ' lstCampos(1), so an empty list is refused. The jump to L1 happens before FileOpen6,
        ' while Ruptura is still zero, so L1 does not try to close a file that was never opened.
        If OptMod(0).Value Then
            If lstCampos(1).ListCount < 1 Then
                MsgBox6("Nenhum campo para exportação selecionado!", MsgBoxStyle.Critical, "Crítica")
                GoTo L1
            End If
        End If
        ' Each date range is optional. Once either end is filled, both ends must be valid dates,
        ' and the same rule is repeated for the payment dates and the rescission dates. The SQL
        ' adds a range condition only when both ends pass IsDate6, so a range left completely
        ' blank adds no filter.
        If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(mskDtInicial)) <> "" Or Trim(CRLib80.CRBiblioteca.GetTextBoxValue(mskDtFinal)) <> "" Then
            If Not IsDate6(mskDtInicial.FormattedText) Then
                Call CR77Lib.oErr.CR_Msg(22, vbCritical, "Crítica")
                mskDtInicial.SetFocus()
                Exit Sub
            End If
            If Not IsDate6(mskDtFinal.FormattedText) Then
                Call CR77Lib.oErr.CR_Msg(22, vbCritical, "Crítica")
                mskDtFinal.SetFocus()
                Exit Sub
            End If
        End If
        If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDtPgInicial)) <> "" Or Trim(CRLib80.CRBiblioteca.GetTextBoxValue(txeDtPgFinal)) <> "" Then
            If Not IsDate6(txeDtPgInicial.FormattedText) Then
                Call CR77Lib.oErr.CR_Msg(22, vbCritical, "Crítica")
                txeDtPgInicial.SetFocus()
                Exit Sub
            End If
            If Not IsDate6(txeDtPgFinal.FormattedText) Then
                Call CR77Lib.oErr.CR_Msg(22, vbCritical, "Crítica")
                txeDtPgFinal.SetFocus()
                Exit Sub
            End If
        End If
        If Trim(CRLib80.CRBiblioteca.GetTextBoxValue(mskDtRescInicial)) <> "" Or Trim(CRLib80.CRBiblioteca.GetTextBoxValue(mskDtRescFinal)) <> "" Then
            If Not IsDate6(mskDtRescInicial.FormattedText) Then
                Call CR77Lib.oErr.CR_Msg(22, vbCritical, "Crítica")
                mskDtRescInicial.SetFocus()
                Exit Sub
            End If
            If Not IsDate6(mskDtRescFinal.FormattedText) Then
                Call CR77Lib.oErr.CR_Msg(22, vbCritical, "Crítica")
                mskDtRescFinal.SetFocus()
                Exit Sub
            End If
        End If

        ' The competences also become plain integers for the BETWEEN on fihDataCompet. The
        ' comparison works numerically only because the text is year followed by month: 202411 to
        ' 202502 selects November, December, January and February, crossing the year change.
        Dim vAux_Competencia, vAux_CompetenciaFin As Integer
        vAux_Competencia = CDbl(Val(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompet)))
        vAux_CompetenciaFin = CDbl(Val(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompetFinal)))

        ' CompetA and CompetF are built by the library from the competence text, and Month and
        ' Year are read from them. DtFinal is day/month/year text for the final month, with the
        ' day taken from CR_fUltimoDiaMes; if that returns 29 for February 2024, the text is
        ' 29/02/2024. CompetA and DtFinal later bound the period passed to the situation lookup.
        CompetA = CR77Lib.oLib.CR_fExtendCompetencia(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompet))
        CompetF = CR77Lib.oLib.CR_fExtendCompetencia(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompetFinal))
        UltimoDiaMesFinal = CR77Lib.oLib.CR_fUltimoDiaMes(Month(CompetF), Year(CompetF))

        DtFinal = CDate6(Format6(UltimoDiaMesFinal, "0#", 0, 0) & "/" & Format6(Month(CompetF), "0#", 0, 0) & "/" & Format6(Year(CompetF), "0#", 0, 0))

        ' CancelError makes a cancelled dialog raise an error that lands in L2 instead of
        ' returning normally. FilterIndex 2 preselects the csv filter, and Action 2 shows the
        ' dialog in save mode. The chosen path is held in aux until FileOpen6 uses it, so aux must
        ' not be reassigned before the file is opened.
        If Index = 0 Then
            With CR77LibConfig.oCmdDialog
                .DialogTitle = "Gravar Arquivo em"
                .CancelError = True
                .InitDir = CR77LibLogin.HSIS.DiretorioTemp
                .FileName = "ExpRateio"
                .Filter = "(*.txt)|*.txt|(*.csv)|*.csv"
                .FilterIndex = 2
                .Action = 2
                aux = .FileName
            End With

            ' The current drive is set back to the configured system drive right after the dialog
            ' and before any other work.
            ChDrive(CR77LibLogin.HSIS.Drive)

            ' An empty file name stops the export with a message. Nothing has been opened yet, so
            ' a plain Exit Sub is enough here.
            If aux = "" Then
                Call CR77Lib.oErr.CR_Msg(11, vbCritical, "Crítica")
                Exit Sub
            End If
            ' vtMes is filled from index 1 to 12 and is used only for the competence labels of the
            ' first header line.
            vtMes(1) = "Janeiro"
            vtMes(2) = "Fevereiro"
            vtMes(3) = "Marco"
            vtMes(4) = "Abril"
            vtMes(5) = "Maio"
            vtMes(6) = "Junho"
            vtMes(7) = "Julho"
            vtMes(8) = "Agosto"
            vtMes(9) = "Setembro"
            vtMes(10) = "Outubro"
            vtMes(11) = "Novembro"
            vtMes(12) = "Dezembro"
            ' Mes receives the four leading digits and Ano the two trailing ones. In the loop
            ' below Ano therefore works as the month counter and Mes as the year, while k1 carries
            ' the whole competence number.
            Mes = Val(Strings.Left(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompet), 4))
            Ano = Val(Strings.Right(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompet), 2))
            k1 = Val(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompet))
            'UPGRADE_WARNING: Conversions décrites possibles provoquant un manque de précision. Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFD0B9-7FA4-476E-A8EB-B75A4D40EE3E"'

            NroProgr = Val(Strings.Right(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompetFinal), 2)) - Val(Strings.Right(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompet), 2)) + 1 + (Val(Strings.Left(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompetFinal), 4)) - Val(Strings.Left(CRLib80.CRBiblioteca.GetTextBoxValue(mskCompet), 4))) * 12

            ' NroProgr, computed just above, is the month difference plus one plus twelve times
            ' the year difference. For example, 202411 to 202502 gives (2 − 11 + 1) + (2025 −
            ' 2024) × 12 = 4. The consolidated option collapses the whole period into one
            ' competence, so the header, the grid and the lookups all use a single column set.
            If chkConsolidado.Value = 1 Then NroProgr = 1

            ReDim vtCompet(NroProgr)
            ReDim Compet(NroProgr)
            ' Each pass records a label in vtCompet and the matching competence number in Compet,
            ' both indexed from 1. When the month passes 12 it wraps to 1, the year goes up by one
            ' and k1 jumps by 88, so 202412 + 1 = 202413 becomes 202501. Tracing 202411 to 202502
            ' gives the labels Novembro-2024, Dezembro-2024, Janeiro-2025 and Fevereiro-2025, with
            ' Compet holding 202411, 202412, 202501 and 202502. In consolidated mode the single
            ' label is the start and end text joined by " a ".
            For i = 1 To NroProgr
                If chkConsolidado.Value = 0 Then
                    vtCompet(i) = vtMes(Ano) & "-" & CStr(Mes)
                Else
                    vtCompet(i) = mskCompet.Text & " a " & mskCompetFinal.Text
                End If
                Compet(i) = k1
                Ano = Ano + 1
                k1 = k1 + 1
                If Ano > 12 Then
                    Ano = Ano - 12
                    Mes = Mes + 1
                    k1 = k1 + 88
                End If
            Next
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' COLOCAR TODAS AS CONTAGENS
        ' DE ITENS SELECIONADOS PARA
        ' GERAR SQL ACIMA
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Seleciona Tipo de Folha
        NroAuxTpFolha = 0
        ' vtCodFolha keeps index 0 unused, so a later UBound6 above 0 means at least one payroll
        ' type was picked. Each code is characters 1–2 plus characters 4–5 of the list text,
        ' skipping the third character. For example, "01-02 ..." gives "0102", which is later
        ' matched against fihTipoFolhaSecund.
        ReDim Preserve vtCodFolha(NroAuxTpFolha)
        For vtTpFolha = 0 To (lstTpFolha.ListCount - 1)
            If lstTpFolha.Selected(vtTpFolha) Then
                NroAuxTpFolha = NroAuxTpFolha + 1
                ReDim Preserve vtCodFolha(NroAuxTpFolha)
                vtCodFolha(NroAuxTpFolha) = Mid(lstTpFolha.List(vtTpFolha), 1, 2) & Mid(lstTpFolha.List(vtTpFolha), 4, 2)
            End If
        Next vtTpFolha

        ' This applies when CTLib.F_Opcoes.VincEspFolhaUsr is set, nothing is selected and the
        ' user level is not zero. In that case every listed type is added, so the query stays
        ' limited to the types shown in the list instead of running without a payroll-type filter.
        If CTLib.F_Opcoes.VincEspFolhaUsr And NroAuxTpFolha = 0 And CR77LibLogin.HSIS.UsrNivel <> 0 Then ' Se não existir selecao, mas há necessidade de mostrar todos...
            For vtTpFolha = 0 To (lstTpFolha.ListCount - 1)
                NroAuxTpFolha = NroAuxTpFolha + 1
                ReDim Preserve vtCodFolha(NroAuxTpFolha)
                vtCodFolha(NroAuxTpFolha) = Mid(lstTpFolha.List(vtTpFolha), 1, 2) & Mid(lstTpFolha.List(vtTpFolha), 4, 2)
            Next vtTpFolha
        End If
        'UPGRADE_WARNING: Le résultat de l'accès à un membre de AbsMouseCursor possède un nouveau comportement. Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbHourglass ' VBRUN.MousePointerConstants.vbHourglass
        ' Seleção de Situação
        NroAuxTpFolha = 0
        ' NroAuxTpFolha is reused as the counter for each selection list in turn. It restarts at 0
        ' every time, so index 0 stays unused and UBound equals the number of chosen items.
        ' Situation codes go through Val on the text before the first "-", so they are stored as
        ' numbers. Every list item must contain a "-" for the Mid length to be valid.
        ReDim Preserve vSituacao(NroAuxTpFolha)
        For vtTpFolha = 0 To (LstSit.ListCount - 1)
            If LstSit.Selected(vtTpFolha) Then
                NroAuxTpFolha = NroAuxTpFolha + 1
                ReDim Preserve vSituacao(NroAuxTpFolha)
                vSituacao(NroAuxTpFolha) = Val(Mid(LstSit.List(vtTpFolha), 1, InStr(LstSit.List(vtTpFolha), "-") - 1))
            End If
        Next

        ' Seleção de Maoobra
        NroAuxTpFolha = 0
        ' Labor, company, receipt-code and team codes are the trimmed text before the first "-"
        ' and are kept as strings, because they are later quoted inside IN lists.
        ReDim Preserve vMaoObra(NroAuxTpFolha)
        For vtTpFolha = 0 To (LstMO.ListCount - 1)
            If LstMO.Selected(vtTpFolha) Then
                NroAuxTpFolha = NroAuxTpFolha + 1
                ReDim Preserve vMaoObra(NroAuxTpFolha)
                vMaoObra(NroAuxTpFolha) = Trim(Mid(LstMO.List(vtTpFolha), 1, InStr(LstMO.List(vtTpFolha), "-") - 1))
            End If
        Next

        '  Seleção de Empresa
        NroAuxTpFolha = 0
        ReDim Preserve vEmpresa(NroAuxTpFolha)
        For vtTpFolha = 0 To (lstEmpresa.ListCount - 1)
            ' Unlike the other lists, an empty company selection counts as choosing every listed
            ' company. As a result, vEmpresa has entries whenever lstEmpresa has items, and the
            ' company IN clause further down is always written.
            If lstEmpresa.Selected(vtTpFolha) Or lstEmpresa.SelCount = 0 Then
                NroAuxTpFolha = NroAuxTpFolha + 1
                ReDim Preserve vEmpresa(NroAuxTpFolha)
                vEmpresa(NroAuxTpFolha) = Trim(Mid(lstEmpresa.List(vtTpFolha), 1, InStr(lstEmpresa.List(vtTpFolha), "-") - 1))
            End If
        Next

        '  Seleção de Codigo de Recebimento
        NroAuxTpFolha = 0
        ReDim Preserve vCodReceb(NroAuxTpFolha)
        For vtTpFolha = 0 To (lstCodReceb.ListCount - 1)
            If lstCodReceb.Selected(vtTpFolha) Then
                NroAuxTpFolha = NroAuxTpFolha + 1
                ReDim Preserve vCodReceb(NroAuxTpFolha)
                vCodReceb(NroAuxTpFolha) = Trim(Mid(lstCodReceb.List(vtTpFolha), 1, InStr(lstCodReceb.List(vtTpFolha), "-") - 1))
            End If
        Next
        ' vTime is reset to a single unused slot first. When tab 8 is hidden, UBound6 therefore
        ' stays 0 and no team filter is added, even if lstTime still holds selections from an
        ' earlier run.
        ReDim vTime(0)
        If SSTab1.TabVisible(8) Then
            NroAuxTpFolha = 0
            ReDim Preserve vTime(NroAuxTpFolha)
            For vtTpFolha = 0 To (lstTime.ListCount - 1)
                If lstTime.Selected(vtTpFolha) Then
                    NroAuxTpFolha = NroAuxTpFolha + 1
                    ReDim Preserve vTime(NroAuxTpFolha)
                    vTime(NroAuxTpFolha) = Trim(Mid(lstTime.List(vtTpFolha), 1, InStr(lstTime.List(vtTpFolha), "-") - 1))
                End If
            Next
        End If
        fSelFilial()
        fSelCargo()
        fSelLotacao()
        fSelTpPess()
        If Index = 0 Then
            ' Sql holds only the FROM/WHERE part, so the same text serves both the count query and
            ' the detail query, and the progress total matches the rows actually read. Header and
            ' detail are joined on the full six-column key. RATEIO_LOTAC is joined on that key
            ' plus the rubric, so a detail row appears once for each allocation row.
            ' GRUPAMENTO_RUBRICA keeps only rubrics of group vrCodGrupo.
            Sql = " FROM"
            Sql = Sql & " FICHAFINANC_HEADER, FICHAFINANC_DETALHE, MATRICULA_EXTERNA, PESSOA_FIS_FUNC, PESSOA_FUNC,"
            Sql = Sql & " PESSOA_PESS, GRUPAMENTO_RUBRICA, GRUPAMENTO, RATEIO_LOTAC"
            Sql = Sql & " WHERE"
            Sql = Sql & " FICHAFINANC_HEADER.fihCodPessoa = FICHAFINANC_DETALHE.finCodPessoa"
            Sql = Sql & " AND FICHAFINANC_HEADER.fihTipoFolha = FICHAFINANC_DETALHE.finTipoFolha"
            Sql = Sql & " AND FICHAFINANC_HEADER.fihTipoFolhaSecund = FICHAFINANC_DETALHE.finTipoFolhaSecund"
            Sql = Sql & " AND FICHAFINANC_HEADER.fihDataCompet = FICHAFINANC_DETALHE.finDataCompet"
            Sql = Sql & " AND FICHAFINANC_HEADER.fihDtInicVigencia = FICHAFINANC_DETALHE.finDtInicVigencia"
            Sql = Sql & " AND FICHAFINANC_HEADER.fihCaracFolha = FICHAFINANC_DETALHE.finCaracFolha"

            Sql = Sql & " AND FICHAFINANC_HEADER.fihCodPessoa = MATRICULA_EXTERNA.mteCodPessoa"
            Sql = Sql & " AND FICHAFINANC_HEADER.fihCodPessoa = PESSOA_FIS_FUNC.pffCodPessoa"
            Sql = Sql & " AND FICHAFINANC_HEADER.fihCodPessoa = PESSOA_FUNC.pfuCodPessoa"
            Sql = Sql & " AND FICHAFINANC_HEADER.fihCodPessoa = PESSOA_PESS.pesCodPessoa"
            Sql = Sql & " AND FICHAFINANC_DETALHE.finCodigoRubrica = GRUPAMENTO_RUBRICA.grrCodigoRubrica"
            Sql = Sql & " AND GRUPAMENTO_RUBRICA.grrCodEmpresa = GRUPAMENTO.gsgCodEmpresa"
            Sql = Sql & " AND GRUPAMENTO_RUBRICA.grrCodGrupo = GRUPAMENTO.gsgCodGrupo"
            Sql = Sql & " AND GRUPAMENTO_RUBRICA.grrCodSubGrupo = GRUPAMENTO.gsgCodSubGrupo"

            Sql = Sql & " AND FICHAFINANC_DETALHE.finCodPessoa = RATEIO_LOTAC.rtlCodPessoa"
            Sql = Sql & " AND FICHAFINANC_DETALHE.finTipoFolha = RATEIO_LOTAC.rtlTipoFolha"
            Sql = Sql & " AND FICHAFINANC_DETALHE.finTipoFolhaSecund = RATEIO_LOTAC.rtlTipoFolhaSecund"
            Sql = Sql & " AND FICHAFINANC_DETALHE.finDataCompet = RATEIO_LOTAC.rtlDataCompet"
            Sql = Sql & " AND FICHAFINANC_DETALHE.finDtInicVigencia = RATEIO_LOTAC.rtlDtInicVigencia"
            Sql = Sql & " AND FICHAFINANC_DETALHE.finCaracFolha = RATEIO_LOTAC.rtlCaracFolha"
            Sql = Sql & " AND FICHAFINANC_DETALHE.finCodigoRubrica = RATEIO_LOTAC.rtlCodigoRubrica"

            Sql = Sql & " AND FICHAFINANC_HEADER.fihDataCompet BETWEEN " & vAux_Competencia & " AND " & vAux_CompetenciaFin

            Sql = Sql & " AND GRUPAMENTO_RUBRICA.grrCodGrupo = " & vrCodGrupo

            ' Dates are formatted by CR_FormatData for the database type in BDClasse before going
            ' into the SQL text. Each range is applied only when both of its ends are valid dates,
            ' matching the validation at the top.
            If IsDate6(mskDtInicial.FormattedText) And IsDate6(mskDtFinal.FormattedText) Then
                Sql = Sql & " AND pfuDtInicioContrato BETWEEN " & CR77Lib.oLib.CR_FormatData(mskDtInicial.FormattedText, CR77LibLogin.HSIS.BDClasse)
                Sql = Sql & " AND " & CR77Lib.oLib.CR_FormatData(mskDtFinal.FormattedText, CR77LibLogin.HSIS.BDClasse)
            End If
            If IsDate6(txeDtPgInicial.FormattedText) And IsDate6(txeDtPgFinal.FormattedText) Then
                Sql = Sql & " AND fihDataPagto BETWEEN " & CR77Lib.oLib.CR_FormatData(txeDtPgInicial.FormattedText, CR77LibLogin.HSIS.BDClasse)
                Sql = Sql & " AND " & CR77Lib.oLib.CR_FormatData(txeDtPgFinal.FormattedText, CR77LibLogin.HSIS.BDClasse)
            End If
            If IsDate6(mskDtRescInicial.FormattedText) And IsDate6(mskDtRescFinal.FormattedText) Then
                Sql = Sql & " AND pffDtRescisao BETWEEN " & CR77Lib.oLib.CR_FormatData(mskDtRescInicial.FormattedText, CR77LibLogin.HSIS.BDClasse)
                Sql = Sql & " AND " & CR77Lib.oLib.CR_FormatData(mskDtRescFinal.FormattedText, CR77LibLogin.HSIS.BDClasse)
            End If
            ' The pattern used for most lists adds an IN clause only when some, but not all, items
            ' are chosen, because choosing every item filters nothing. Single quotes in values are
            ' doubled. For example, choosing teams A, B and C out of five appends " AND pfuCodTime
            ' In ('A','B','C')".
            If UBound6(vTime, 1) > 0 And UBound6(vTime, 1) < lstTime.ListCount Then
                For n = 1 To UBound6(vTime, 1)
                    If n = 1 Then
                        Sql = Sql & " AND pfuCodTime In ('" & Replace(vTime(n), "'", "''") & "'"
                    Else
                        Sql = Sql & ",'" & Replace(vTime(n), "'", "''") & "'"
                    End If
                Next
                Sql = Sql & ")"
            End If
            If UBound6(vCodReceb, 1) > 0 And UBound6(vCodReceb, 1) < lstCodReceb.ListCount Then
                For n = 1 To UBound6(vCodReceb, 1)
                    If n = 1 Then
                        Sql = Sql & " AND pfuCodRecebimento In ('" & Replace(vCodReceb(n), "'", "''") & "'"
                    Else
                        Sql = Sql & ",'" & Replace(vCodReceb(n), "'", "''") & "'"
                    End If
                Next
                Sql = Sql & ")"
            End If

            ' Insere Seleção de Empresas
            For n = 1 To UBound6(vEmpresa, 1)
                If n = 1 Then
                    Sql = Sql & " AND FICHAFINANC_HEADER.fihCodEmpresa In ('" & Replace(vEmpresa(n), "'", "''") & "'"
                Else
                    Sql = Sql & ",'" & Replace(vEmpresa(n), "'", "''") & "'"
                End If
            Next
            Sql = Sql & ")"
            ' ******************************************************************
            ' ************** Inserir Select de Filiais *************************
            ' ******************************************************************
            LotacaoEnviada = False
            ' Branches are written as OR'ed (company, branch) pairs inside one "AND (…)" group.
            ' LotacaoEnviada records whether the opening was already written, so the first pair
            ' gets "AND (" and later pairs get " OR ". When CR_TipoRestricao is 2 or more and
            ' nothing is selected, every listed branch is included. The branch number is Val of
            ' the text after the first "-", and Val stops at the first non-digit.
            For k = 0 To (lstFilial.ListCount - 1)
                If lstFilial.Selected(k) Or (CR77Lib.oModObj.CR_TipoRestricao >= 2 And lstFilial.SelCount = 0) Then
                    If Not LotacaoEnviada Then
                        LotacaoEnviada = True
                        Sql = Sql & " AND ("
                    Else
                        Sql = Sql & " OR "
                    End If
                    Sql = Sql & "(FICHAFINANC_HEADER.fihCodEmpresa = '" & Replace(Trim(Mid(lstFilial.List(k), 1, InStr(lstFilial.List(k), "-") - 1)), "'", "''") & "'"
                    Sql = Sql & " AND FICHAFINANC_HEADER.fihNroFilial = " & Val(Mid(lstFilial.List(k), InStr(lstFilial.List(k), "-") + 1, InStr(lstFilial.List(k), "-") + 1)) & ")"
                End If
            Next
            If LotacaoEnviada Then
                Sql = Sql & ")"
                LotacaoEnviada = False
            End If
            ' ******************************************************************
            ' ***************************** AQUI  ******************************
            ' ************** Incluir Select de Lotações do Arquivo *************
            ' **************                                         ***********
            ' ************** ver estrutura p/ formação do SQL !!!! *************
            ' ******************************************************************
            'A primeira coisa que tem que ser verificada é o parametro da tela de Exporta Rateio... Sem isso qualquer coisa faz o utilizador ter trabalho
            If CR77Lib.P_EmpLotac = "000" Then  'ALFA
                ' When P_EmpLotac is "000", allocation codes are filtered alone through vLotacao.
                ' Otherwise each selected item is split on "-" into company and code and filtered
                ' as a pair. With iMetodoRateio equal to 1 the filter targets the allocation row's
                ' lotação (rtlCodLotacao); any other method targets the header's fihCodLotacao.
                If UBound6(vLotacao, 1) > 0 And UBound6(vLotacao, 1) < lstLotac.ListCount Then
                    For n = 1 To UBound6(vLotacao, 1)
                        If n = 1 Then
                            If iMetodoRateio = 1 Then
                                Sql = Sql & " AND RATEIO_LOTAC.rtlCodLotacao In ('" & Replace(vLotacao(n), "'", "''") & "'"
                            Else
                                Sql = Sql & " AND FICHAFINANC_HEADER.fihCodLotacao In ('" & Replace(vLotacao(n), "'", "''") & "'"
                            End If
                        Else
                            Sql = Sql & ",'" & Replace(vLotacao(n), "'", "''") & "'"
                        End If
                    Next
                    Sql = Sql & ")"
                End If
            Else
                ' Every selected pair is followed by " OR ", and the last four characters are cut
                ' afterwards, so two items produce "((…) OR (…))". The group is skipped when
                ' nothing or everything is selected, since both cases mean no filter.
                If (lstLotac.SelCount > 0 And Not (lstLotac.SelCount = lstLotac.ListCount)) Then
                    Sql = Sql & " AND "
                    Sql = Sql & "("
                    For i = 0 To (lstLotac.ListCount - 1)
                        If lstLotac.Selected(i) Then
                            vAux = Split6(Trim(lstLotac.List(i)), "-", -1, CompareMethod.Binary)
                            Sql = Sql & "("
                            Sql = Sql & "RATEIO_LOTAC.rtlCodEmpresa = '" & Replace(Trim(vAux(0)), "'", "''") & "'"
                            Sql = Sql & " AND "
                            If iMetodoRateio = 1 Then
                                Sql = Sql & "RATEIO_LOTAC.rtlCodLotacao = '" & Replace(Trim(vAux(1)), "'", "''") & "'"
                            Else
                                Sql = Sql & "FICHAFINANC_HEADER.fihCodLotacao = '" & Replace(Trim(vAux(1)), "'", "''") & "'"
                            End If
                            Sql = Sql & ")"
                            Sql = Sql & " OR "
                        End If
                    Next i
                    Sql = Strings.Left(Sql, Len6(Sql) - 4)
                    Sql = Sql & ")"
                End If
            End If

            ' ******************************************************************
            ' ********************* Inserir Select de Cargo ********************
            ' ******************************************************************
            If CR77Lib.P_EmpCargo = "000" Then  'ALFA
                ' Quoting here is built differently from the other lists but gives the same shape.
                ' The first value leaves its quote open, each later value closes the previous one
                ' with "','", and the final "')" closes the last. Two codes X and Y therefore give
                ' " In ('X','Y')".
                If UBound6(vCargo, 1) > 0 And UBound6(vCargo, 1) < lstCargo.ListCount Then
                    For k = 1 To UBound6(vCargo, 1)
                        If k = 1 Then
                            Sql = Sql & " AND FICHAFINANC_HEADER.fihCodCargo In ('" & Replace(vCargo(k), "'", "''")
                        Else
                            Sql = Sql & "','" & Replace(vCargo(k), "'", "''")
                        End If

                    Next
                    Sql = Sql & "')"
                End If
            Else
                ' Cargo pairs are matched against the header's company and cargo, never the
                ' allocation row, whatever iMetodoRateio is.
                If (lstCargo.SelCount > 0 And Not (lstCargo.SelCount = lstCargo.ListCount)) Then
                    Sql = Sql & " AND "
                    Sql = Sql & "("
                    For i = 0 To (lstCargo.ListCount - 1)
                        If lstCargo.Selected(i) Then
                            vAux = Split6(Trim(lstCargo.List(i)), "-", -1, CompareMethod.Binary)
                            Sql = Sql & "("
                            Sql = Sql & "FICHAFINANC_HEADER.fihCodEmpresa = '" & Replace(Trim(vAux(0)), "'", "''") & "'"
                            Sql = Sql & " AND "
                            Sql = Sql & "FICHAFINANC_HEADER.fihCodCargo = '" & Replace(Trim(vAux(1)), "'", "''") & "'"
                            Sql = Sql & ")"
                            Sql = Sql & " OR "
                        End If
                    Next i
                    Sql = Strings.Left(Sql, Len6(Sql) - 4)
                    Sql = Sql & ")"
                End If
            End If

            If UBound6(vTpPess, 1) > 0 And UBound6(vTpPess, 1) < lstTpPess.ListCount Then
                For k = 1 To UBound6(vTpPess, 1)
                    If k = 1 Then
                        Sql = Sql & " AND FICHAFINANC_HEADER.fihTipoPessoa In ('" & Replace(vTpPess(k), "'", "''") & "'"
                    Else
                        Sql = Sql & ",'" & Replace(vTpPess(k), "'", "''") & "'"
                    End If
                Next
                Sql = Sql & ")"
            End If

            ' Situation values were stored through Val, so they are numbers, but they are still
            ' written inside quotes to match mteUltSituacao.
            If UBound6(vSituacao, 1) > 0 And UBound6(vSituacao, 1) < LstSit.ListCount Then
                For k = 1 To UBound6(vSituacao, 1)
                    If k = 1 Then
                        Sql = Sql & " AND MATRICULA_EXTERNA.mteUltSituacao In ('" & vSituacao(k) & "'"
                    Else
                        Sql = Sql & ",'" & vSituacao(k) & "'"
                    End If
                Next

                Sql = Sql & ")"
            End If

            If UBound6(vMaoObra, 1) > 0 And UBound6(vMaoObra, 1) < LstMO.ListCount Then
                For k = 1 To UBound6(vMaoObra, 1)
                    If k = 1 Then
                        Sql = Sql & " AND FICHAFINANC_HEADER.fihCodMaoObra In ('" & Replace(vMaoObra(k), "'", "''") & "'"
                    Else
                        Sql = Sql & ",'" & Replace(vMaoObra(k), "'", "''") & "'"
                    End If
                Next

                Sql = Sql & ")"
            End If

            ' ******************************************************************
            '   Seleção de Grupo de Total
            ' ******************************************************************
            If UBound6(vtCodFolha, 1) > 0 Then
                For k = 1 To UBound6(vtCodFolha, 1)
                    If k = 1 Then
                        Sql = Sql & " AND FICHAFINANC_HEADER.fihTipoFolhaSecund In ('" & Replace(vtCodFolha(k), "'", "''") & "'"
                    Else
                        Sql = Sql & ",'" & Replace(vtCodFolha(k), "'", "''") & "'"
                    End If

                Next
                Sql = Sql & ")"
            End If
            ' A positive lCodPessoa narrows the export to that single person on top of every other
            ' filter.
            If lCodPessoa > 0 Then
                Sql = Sql & " AND FICHAFINANC_HEADER.fihCodPessoa = " & lCodPessoa
            End If
            'Aqui verifica quantos registros serão inseridos
            'Essa variavel será utilizada para acrescentar 1% a barra de progresso
            vSQL = "SELECT Count(fihCodPessoa) As Total "
            ' The count query uses the identical FROM/WHERE text, so Total equals the number of
            ' rows the detail loop will visit, one progress step per row.
            vSQL = vSQL & Sql
            'UPGRADE_WARNING: L'objet dset a un nouveau comportement. Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'

            dset = CR77LibLogin.HSIS.BDConexao.Execute(vSQL, , 0)

            ' No matching rows ends the export with a message before the file is opened. Otherwise
            ' addReg = 100 / Total is the percentage per row: with Total 400, addReg is 0.25, and
            ' the bar shows 50 after 200 rows and 100 after the last. Total cannot be zero when
            ' the division runs, because of this check.
            If dset.Fields("Total").Value = 0 Then
                Call CR77Lib.oErr.CR_Msg(289, vbCritical, "Crítica")
                GoTo L1
            End If

            'UPGRADE_WARNING: Impossible de résoudre la propriété par défaut de l'objet dset.Fields(). Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            addReg = 100 / dset.Fields("Total").Value

            '12/04/2015 (Incluido o Codigo de Superior)

            vSQL = "SELECT fihCodEmpresa, fihNroFilial, fihCodLotacao, fihDataCompet, grrCodSubGrupo,"
            ' Every column read later through dset.Fields must appear in this list or come from
            ' RATEIO_LOTAC.*. The allocation table supplies rtlCodLotacao, rtlValorMonetario and
            ' rtlValorReferencia, which drive both the breaks and the sums.
            vSQL = vSQL & " fihDtInicVigencia, fihDtFimVigencia, gsgCodGrupamento, grrFatorMultipl, grrFatorDivisao,  "
            vSQL = vSQL & " finValorMonetario, fihCodPessoa, finValorReferencia,"
            vSQL = vSQL & " fihNroMatrExterno, fihNomeExtenso, fihCodGRPS,"
            vSQL = vSQL & " fihCodCargo, fihTipoPessoa, fihCodMaoObra, pffDtRescisao, pffNroChapeira,"
            vSQL = vSQL & " pfuDtInicioContrato, pfuCodTime, fihCodRecebimento, pffPerAquisitivo, "
            vSQL = vSQL & " pfuCategTrab, pfuOcorrencia, pfuCodPessoaSuperv "
            vSQL = vSQL & ", pfuCodGRPS, pfuCodBancoPgto, fihDataPagto"
            'IDFuncional CST0027
            Select Case CR77LibLogin.HSIS.CustomID
                ' The two extra columns exist only for CustomID CST0027. The per-employee block
                ' reads them under the same CustomID test, so both Select Case blocks must be
                ' changed together.
                Case "CST0027"
                    vSQL = vSQL & ",pfuIDFuncionario , pfuIDFuncionarioData"
                Case Else
            End Select


            vSQL = vSQL & ", pfuNroDigCCorrente"
            vSQL = vSQL & ", pesNomeReduzido"
            vSQL = vSQL & ", pffValorSalario"
            vSQL = vSQL & ", RATEIO_LOTAC.*"
            vSQL = vSQL & Sql

            ' The loops below detect a break only by comparing the current row with the previous
            ' one, so the ORDER BY must keep each break's rows next to each other. In the
            ' per-employee layout, chkAlfa sorts people by name instead of external registration,
            ' and the two Despreza options decide whether branch and lotação come before or after
            ' the person. Every variant ends with competence and subgroup.
            If OptMod(0).Value Then
                If chkAlfa.Value = 1 Then
                    If chkDesprezaFilial.Value = 1 Then
                        vSQL = vSQL & " ORDER BY fihCodEmpresa, fihNomeExtenso, fihCodPessoa, fihNroFilial, rtlCodLotacao, fihDataCompet, grrCodSubGrupo ASC"
                    ElseIf chkDesprezaLotacao.Value = 1 Then
                        vSQL = vSQL & " ORDER BY fihCodEmpresa, fihNroFilial, fihNomeExtenso, fihCodPessoa, rtlCodLotacao, fihDataCompet, grrCodSubGrupo ASC"
                    Else
                        vSQL = vSQL & " ORDER BY fihCodEmpresa, fihNroFilial, rtlCodLotacao, fihNomeExtenso, fihCodPessoa, fihDataCompet, grrCodSubGrupo ASC"
                    End If
                Else
                    If chkDesprezaFilial.Value = 1 Then
                        vSQL = vSQL & " ORDER BY fihCodEmpresa,  fihNroMatrExterno, fihCodPessoa, fihNroFilial, rtlCodLotacao, fihDataCompet, grrCodSubGrupo ASC"
                    ElseIf chkDesprezaLotacao.Value = 1 Then
                        vSQL = vSQL & " ORDER BY fihCodEmpresa, fihNroFilial,  fihNroMatrExterno, fihCodPessoa, rtlCodLotacao, fihDataCompet, grrCodSubGrupo ASC"
                    Else
                        vSQL = vSQL & " ORDER BY fihCodEmpresa, fihNroFilial, rtlCodLotacao, fihNroMatrExterno, fihCodPessoa, fihDataCompet, grrCodSubGrupo ASC"
                    End If
                End If
            Else
                ' In break mode the chosen check box sets which keys come first: company only,
                ' company and branch, company, branch and lotação, or company, branch and GRPS.
                ' Person, competence and subgroup always follow, which is what lets the TC
                ' counting below see each person's rows together.
                If chkQuebraE.Value = 1 Then
                    vSQL = vSQL & " ORDER BY fihCodEmpresa, fihNroMatrExterno, fihCodPessoa, fihDataCompet, grrCodSubGrupo ASC"
                ElseIf chkQuebraEF.Value = 1 Then
                    vSQL = vSQL & " ORDER BY fihCodEmpresa, fihNroFilial, fihNroMatrExterno, fihCodPessoa, fihDataCompet, grrCodSubGrupo ASC"
                ElseIf chkQuebraEFL.Value = 1 Then
                    vSQL = vSQL & " ORDER BY fihCodEmpresa, fihNroFilial, rtlCodLotacao, fihNroMatrExterno, fihCodPessoa, fihDataCompet, grrCodSubGrupo ASC"
                ElseIf chkQuebraEFG.Value = 1 Then
                    vSQL = vSQL & " ORDER BY fihCodEmpresa, fihNroFilial, fihCodGrps, fihNroMatrExterno, fihCodPessoa, fihDataCompet, grrCodSubGrupo ASC"
                End If
            End If

            'UPGRADE_WARNING: L'objet dset a un nouveau comportement. Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'

            dset = CR77LibLogin.HSIS.BDConexao.Execute(vSQL, , 0)

            'UPGRADE_WARNING: FreeFile l'emplacement a été changé. Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFD0B9-7FA4-476E-A8EB-B75A4D40EE3E"'
            arq = FreeFile6(0)
            ' Output mode starts the chosen file empty. Ruptura is set right after opening, and L1
            ' closes the file only when Ruptura is True, so the early exits above never close an
            ' unopened file number.
            FileOpen6(arq, aux, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

            Ruptura = True

            ' Sql is now reused for the list of subgroups of group vrCodGrupo ordered by code.
            ' That order fixes the column order of both header lines and of the ValorGrupo grid.
            Sql = "SELECT gsgDenomGrupamento, gsgCodSubGrupo"
            Sql = Sql & " FROM GRUPAMENTO WHERE gsgCodGrupo = " & vrCodGrupo
            Sql = Sql & " ORDER BY gsgCodSubGrupo"

            'UPGRADE_WARNING: L'objet dsetaux a un nouveau comportement. Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'

            dsetaux = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , 0)

            ' TotSubGrupos is the number of subgroup columns under each competence label. It is
            ' used only to repeat each label on the first header line.
            TotSubGrupos = 0
            Do While Not dsetaux.EOF
                TotSubGrupos = TotSubGrupos + 1
                dsetaux.MoveNext()
            Loop

            'Linha 1 - Cabeçalho complementar:
            If OptMod(0).Value Then
                ' The first header line starts with one empty cell per descriptive column, so each
                ' competence label sits above its subgroup columns on the second line. With three
                ' chosen fields, two competences and two subgroups, the line is ";;;L1;L1;L2;L2;".
                ' The fixed layouts reserve four cells, or six when cost-center columns are
                ' included.
                aux = ""
                For i = 0 To (lstCampos(1).ListCount - 1)
                    aux = aux & ";"
                Next
            Else
                If chkIncluiCC.Value = 0 Then
                    aux = ";;;;" 'repoe codigo e a descricao da lotacao
                Else
                    aux = ";;;;;;"
                End If
            End If

            For i = 1 To NroProgr 'Período
                For k = 1 To TotSubGrupos
                    aux = aux & vtCompet(i) & ";"
                Next
            Next
            FilePrintLine6(arq, aux)

            '==========================================================================================================================
            'Imprime dados referentes as COLUNAS COMPETENCIA + SUB GRUPOS escolhidos OU CAMPOS ESCOLHIDOS pelo usuário
            '==========================================================================================================================
            If OptMod(0).Value Then
                ' For the chosen-fields layout the trailing semicolon is removed, because each
                ' subgroup name is appended with a leading ";". The "Empresa;Filial;CodGPS;GPS;;"
                ' variant keeps six cells, so it stays aligned with the six-cell first line when
                ' cost centers are on.
                aux = ""
                For i = 0 To (lstCampos(1).ListCount - 1)
                    aux = aux & vEstruturaCampos(lstCampos(1).ItemData(i)).NomeColuna & ";"
                Next
                aux = Mid(aux, 1, Len6(aux) - 1)
            ElseIf chkIncluiCC.Value = 0 Then
                If chkQuebraEFG.Value = 1 Then
                    aux = "Empresa;Filial;CodGPS;GPS"
                Else
                    aux = "Empresa;Filial;CodLotacao;Lotacao"
                End If
            Else
                If chkQuebraEFG.Value = 1 Then
                    aux = "Empresa;Filial;CodGPS;GPS;;"
                Else
                    aux = "Empresa;Filial;CodLotacao;Lotacao;CodCentroCusto;CentroCusto"
                End If
            End If

            '--------------------------------------------------------------------------------------------------------------------
            'Coluna sub-grupos solicitado para ser INCLUIDO  (SOMENTE PARA ESTRUTURAS MODELOS PADRÕES)
            '--------------------------------------------------------------------------------------------------------------------
            For i = 1 To NroProgr
                ' The subgroup query is executed again for each competence, because a recordset
                ' from Connection.Execute reads forward only. After the last pass vAux_SubGrupo
                ' equals the number of subgroups, which the code uses from here on as the subgroup
                ' count.
                dsetaux = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , 0)

                vAux_SubGrupo = 0
                Do While Not dsetaux.EOF
                    aux = aux & ";" & Trim(dsetaux.Fields("gsgDenomGrupamento").Value)
                    vAux_SubGrupo = vAux_SubGrupo + 1
                    dsetaux.MoveNext()
                Loop
            Next
            '--------------------------------------------------------------------------------------------------------------------

            ReDim SubGrupo(vAux_SubGrupo)
            ' SubGrupo(1…n) receives the subgroup codes in the same order as the header names. The
            ' detail loops map each row's grrCodSubGrupo to its column index through this array.
            dsetaux = CR77LibLogin.HSIS.BDConexao.Execute(Sql, , 0)
            vAux_SubGrupo = 0
            Do While Not dsetaux.EOF
                vAux_SubGrupo = vAux_SubGrupo + 1
                SubGrupo(vAux_SubGrupo) = dsetaux.Fields("gsgCodSubGrupo").Value
                dsetaux.MoveNext()
            Loop

            ' ValorGrupo is used from index 1 in both dimensions: first the competence, then the
            ' subgroup. Row and column 0 are left unused.
            ReDim ValorGrupo(NroProgr, vAux_SubGrupo)

            For IdxCompet = 1 To NroProgr
                For IdxSubGrupo = 1 To vAux_SubGrupo
                    ValorGrupo(IdxCompet, IdxSubGrupo) = 0
                Next
            Next
            FilePrintLine6(arq, aux)

            ' The progress window cannot be interrupted, so the export runs to the end of the
            ' recordset or to an error.
            With CR77Lib.oProgresso
                .CR_iAtivaGlobal = False
                .CR_iPermiteInterromper = False
                .CR_iTituloJanela = "Geração do Arquivo"
                .CR_iTituloProcesso = "Processando..."
            End With

            '     Seleciona Sub-Grupos
            '     EXECUTA SQL DE ACORDO COM ESCOLHA....

            NroAuxFunc = 0
            ' These starting values differ from any real row (person 0, empty company), so the
            ' very first row always opens a new break.
            CodPessoa_Antes = 0
            CodLotacao_Antes = ""
            NroFilial_Antes = 0
            Empresa_Antes = ""

            Do While Not dset.EOF
                '        Dentro das FOLHAS Processadas, quebra por Func e Lotação Func.
                If OptMod(0).Value Then
                    ' The per-employee break key is branch, allocation lotação and person. The
                    ' company is not part of the key, so rows of one person in one branch and
                    ' lotação form a single output line.
                    If NroFilial_Antes <> dset.Fields("fihNroFilial").Value Or CodLotacao_Antes <> dset.Fields("rtlCodLotacao").Value Or CodPessoa_Antes <> dset.Fields("fihCodPessoa").Value Then
                        ' The company code is left-padded to three digits, so "1" becomes "001".
                        ' The lotação name comes from the allocation row when iMetodoRateio is 1
                        ' and from the header otherwise.
                        Empresa = Strings.Right("000" & dset.Fields("fihCodEmpresa").Value, 3)
                        NroFilial = dset.Fields("fihNroFilial").Value
                        Matricula = dset.Fields("fihNroMatrExterno").Value

                        'Chaves
                        NomeFunc = CR77Lib.oLib.CR_fEliminaAcentos(dset.Fields("fihNomeExtenso").Value, True)
                        If iMetodoRateio = 1 Then
                            CodLotacao = Trim(dset.Fields("rtlCodLotacao").Value)
                            NomeLotacao = CR77Lib.oLib.CR_fEliminaAcentos(CR77Lib.oModObj.CR_fGetNomeLotacao(CR77Lib.P_EmpLotac, dset.Fields("rtlCodLotacao").Value), True)
                        Else
                            CodLotacao = Trim(dset.Fields("fihCodLotacao").Value)
                            NomeLotacao = CR77Lib.oLib.CR_fEliminaAcentos(CR77Lib.oModObj.CR_fGetNomeLotacao(CR77Lib.P_EmpLotac, dset.Fields("fihCodLotacao").Value), True)
                        End If

                        CodTurno = Strings.Left(dset.Fields("fihCodMaoObra").Value & Space(2), 2)
                        DescrTurno = CR77Lib.oLib.CR_fEliminaAcentos(CR77Lib.oModObj.CR_fGetDescrCarac("MAOOBRA", dset.Fields("fihCodMaoObra").Value), True)

                        codgrps = dset.Fields("fihCodRecebimento").Value
                        DescrReceb = CR77Lib.oLib.CR_fEliminaAcentos(CR77Lib.oModObj.CR_fGetDescrCarac("CODRECEB", dset.Fields("fihCodRecebimento").Value), True)

                        CodDisciplFuncionario = Strings.Left("" & dset.Fields("pfuCodTime").Value & Space(17), 17)
                        DescrEscala = Strings.Left((CR77Lib.oModObj.CR_fGetNomeProjetoTime("" & dset.Fields("pfuCodTime").Value) & Space(70)), 70)

                        DescrTipoPessoa = CR77Lib.oLib.CR_fEliminaAcentos(CR77Lib.oModObj.CR_fGetNomeTipoPessoa(dset.Fields("fihTipoPessoa").Value), True)
                        CodCCusto = CR77Lib.oModObj.CR_fGetCodCCusto(CR77Lib.P_EmpLotac, CodLotacao)
                        DescrCCusto = CR77Lib.oModObj.CR_fGetNomeCCusto(CR77Lib.P_EmpCCusto, CodCCusto)


                        ' The break key is stored before the inner loop starts. That loop then
                        ' consumes every row with this key and stops on the first row with a
                        ' different key, which the outer test picks up as the next break.
                        CodPessoa_Antes = dset.Fields("fihCodPessoa").Value
                        CodLotacao_Antes = dset.Fields("rtlCodLotacao").Value
                        NroFilial_Antes = dset.Fields("fihNroFilial").Value

                        If IsDBNull(dset.Fields("pfuDtInicioContrato").Value) Then
                            DtAdmissao = ""
                        Else
                            DtAdmissao = dset.Fields("pfuDtInicioContrato").Value
                        End If

                        CodCargo = Strings.Left(dset.Fields("fihCodCargo").Value & Space(8), 8)
                        DescrCargo = CR77Lib.oLib.CR_fEliminaAcentos(CR77Lib.oModObj.CR_f76GetNomeCargo(CR77Lib.P_EmpCargo, dset.Fields("fihCodCargo").Value), True)

                        If Not IsDBNull(dset.Fields("pffDtRescisao").Value) Then
                            DtDem = dset.Fields("pffDtRescisao").Value
                        Else
                            DtDem = ""
                        End If

                        If IsDBNull(dset.Fields("pffNroChapeira").Value) Then
                            NroChapa = ""
                        Else
                            NroChapa = dset.Fields("pffNroChapeira").Value
                        End If

                        Select Case CR77Lib.oModObj.CR_fGetSexo(dset.Fields("fihCodPessoa").Value)
                            Case -1
                                Sexo = ""
                            Case 0
                                Sexo = "Feminino"

                            Case 1
                                Sexo = "Masculino"
                        End Select
                        Select Case CR77LibLogin.HSIS.CustomID
                            'IDFuncional CST0027
                            Case "CST0027"
                                CodIDFuncional = "" & dset.Fields("pfuIDFuncionario").Value
                                DtIDFuncional = "" & dset.Fields("pfuIDFuncionarioData").Value
                            Case Else
                        End Select

                        If iMetodoRateio = 1 Then
                            CodPessoaSuperv = "" & dset.Fields("fihCodGRPS").Value
                        Else
                            ' CodPessoaSuperv holds a GRPS code either way: rtlCodLotacao carries the
                            ' GRPS code under every method other than 1. Column 31 looks up a GPS
                            ' name with it.
                            CodPessoaSuperv = Trim(dset.Fields("rtlCodLotacao").Value) & ""
                        End If

                        CodBcoAg = "" & dset.Fields("pfuCodBancoPgto").Value
                        DtPagto = "" & dset.Fields("fihDataPagto").Value

                        CodDigCCorr = "" & dset.Fields("pfuNroDigCCorrente").Value
                        NomeReduzido = "" & dset.Fields("pesNomeReduzido").Value

                        ' The situation lookup covers the period from CompetA to DtFinal and also
                        ' returns an occurrence code with its dates. Those dates fill exactly one
                        ' of the column pairs below: code "02" goes to admission, "03" to
                        ' dismissal, any code other than "01" to leave, and "01" leaves all three
                        ' pairs blank.
                        CodSitDescr = CR77Lib.oModObj.CR_f77GetSitPessoa(dset.Fields("fihCodPessoa").Value, CompetA, DtFinal, CodOcorrSituacaoPessoa, DtOcorrSituacao, DtOcorrSituacaoFim)

                        DescrSit = CR77Lib.oModObj.CR_fGetDescrCarac("SITUACAO", CodSitDescr)
                        CodSitDescrAux = CodSitDescr & "-" & DescrSit

                        DtAfast = "" : DtAfastFim = "" : DtAdm = "" : DtAdmFim = "" : DtDemOcorr = "" : DtDemFim = ""

                        If CodOcorrSituacaoPessoa = "02" Then
                            DtAdm = DtOcorrSituacao : DtAdmFim = DtOcorrSituacaoFim
                        ElseIf CodOcorrSituacaoPessoa = "03" Then
                            DtDemOcorr = DtOcorrSituacao : DtDemFim = DtOcorrSituacaoFim
                        ElseIf CodOcorrSituacaoPessoa <> "01" Then
                            DtAfast = DtOcorrSituacao : DtAfastFim = DtOcorrSituacaoFim
                        End If

                        ' The contract rescission date is kept only when the situation for the
                        ' period is "03". Otherwise DtDem is cleared, even when pffDtRescisao has
                        ' a value.
                        If CodSitDescr <> "03" Then DtDem = ""
                        If IsDBNull(dset.Fields("pffPerAquisitivo").Value) Then
                            PerAquisitivo = ""
                        Else
                            PerAquisitivo = dset.Fields("pffPerAquisitivo").Value
                        End If

                        ' CR_fGetCodOcorrGFIP is called twice over the row's validity dates: first
                        ' with 0 for the occurrence and then with 1 for the category. Whenever it
                        ' returns True its text wins; otherwise the value stored on the person is
                        ' used. Each result is then suffixed with "-" and its description.
                        ImprimeRef = CR77Lib.oModObj.CR_fGetCodOcorrGFIP(dset.Fields("fihCodPessoa").Value, dset.Fields("fihDtInicVigencia").Value, dset.Fields("fihDtFimVigencia").Value, DescrOcorrGFIP, 0)

                        If ImprimeRef = True Then
                            DescrOcorr = DescrOcorrGFIP
                        Else
                            DescrOcorr = "" & dset.Fields("pfuOcorrencia").Value
                        End If

                        DescrOcorrGrp = DescrOcorr & "-" & CR77Lib.oModObj.CR_fGetDescrCarac("TABOCOR", DescrOcorr)

                        ImprimeRef = CR77Lib.oModObj.CR_fGetCodOcorrGFIP(dset.Fields("fihCodPessoa").Value, dset.Fields("fihDtInicVigencia").Value, dset.Fields("fihDtFimVigencia").Value, DescrOcorrGFIP, 1)

                        If ImprimeRef = True Then
                            NomeCateg = DescrOcorrGFIP
                        Else
                            NomeCateg = "" & dset.Fields("pfuCategTrab").Value
                        End If

                        'Pegar Descr Categ
                        NomeCateg = NomeCateg & "-" & CR77Lib.oModObj.CR_fGetDescrCarac("CATEGTRA", NomeCateg)

                        'Inclusão 11/04/2015
                        ImprimeRef = (CR77Lib.oModObj.CR_f77BuscaCTPS(dset.Fields("fihCodPessoa").Value, NroCartTrab, SerieCartTrab, DtAdmCartTrab, UFCTPS))
                        ' A null supervisor becomes 0. The supervisor name lookup further down
                        ' always receives a number.
                        If IsDBNull(dset.Fields("pfuCodPessoaSuperv").Value) Then
                            codSuperv = 0
                        Else
                            codSuperv = dset.Fields("pfuCodPessoaSuperv").Value
                        End If
                        ImprimeRef = fGetBancoNroAgNomAg(CodBcoAg, CodAg, NroAg, NomeAg)
                        Select Case CR77LibLogin.HSIS.CustomID
                            ' Salary and business-unit values are filled only for CustomID
                            ' CST0021. Columns 54 to 56 otherwise print whatever these variables
                            ' already hold.
                            Case "CST0021"
                                CodEmp_PSobe = "" & dset.Fields("fihCodEmpresa").Value
                                ValorSalario = Format6(dset.Fields("pffValorSalario").Value, "##########0.00", 0, 0)
                                ImprimeRef = fBuscaUnidadeNegocio(CodEmp_PSobe, CodLotacao, CodUnNeg, NomeUnNeg)
                            Case Else
                        End Select

                        ' The loop re-reads Fields in its While test, so the EOF check after
                        ' MoveNext is required. Without it, the test would read fields past the
                        ' last row.
                        Do While NroFilial_Antes = dset.Fields("fihNroFilial").Value And CodLotacao_Antes = dset.Fields("rtlCodLotacao").Value And CodPessoa_Antes = dset.Fields("fihCodPessoa").Value

                            ' Faz quebra por subgrupo
                            NroAuxFunc = NroAuxFunc + 1
                            CR77Lib.oProgresso.CR_SetProgresso("Exportação Rateio por Movimento...", NroAuxFunc * addReg)

                            ' Every month in the SQL range has an entry in Compet, so a match is
                            ' found in normal mode. In consolidated mode Compet holds only the
                            ' start competence, which is why IdxCompet is forced to 1 right after.
                            For i = 1 To NroProgr
                                ' Achar o Mês pela Compet
                                If Compet(i) = dset.Fields("fihDataCompet").Value Then
                                    IdxCompet = i
                                    Exit For
                                End If
                            Next
                            If chkConsolidado.Value = 1 Then IdxCompet = 1

                            For i = 1 To vAux_SubGrupo
                                If SubGrupo(i) = dset.Fields("grrCodSubGrupo").Value Then
                                    IdxSubGrupo = i
                                    Exit For
                                End If
                            Next

                            ' In this layout a "TC" subgroup just marks the cell with 1, meaning
                            ' the employee had a row there. "R" adds the reference value and
                            ' anything else adds the monetary value, each multiplied by
                            ' grrFatorMultipl and divided by grrFatorDivisao. For example, a
                            ' monetary 2000 with factors 1 and 2 adds 1000.
                            If UCase(Trim("" & dset.Fields("gsgCodGrupamento").Value)) = "TC" Then
                                ValorGrupo(IdxCompet, IdxSubGrupo) = 1
                            ElseIf UCase(Trim("" & dset.Fields("gsgCodGrupamento").Value)) = "R" Then
                                ValorGrupo(IdxCompet, IdxSubGrupo) = ValorGrupo(IdxCompet, IdxSubGrupo) + CR77Lib.oLib.CR_fFormataValor(dset.Fields("rtlValorReferencia").Value) * CR77Lib.oLib.CR_fFormataValor(dset.Fields("grrFatorMultipl").Value) / CR77Lib.oLib.CR_fFormataValor(dset.Fields("grrFatorDivisao").Value)
                            Else
                                ValorGrupo(IdxCompet, IdxSubGrupo) = ValorGrupo(IdxCompet, IdxSubGrupo) + CR77Lib.oLib.CR_fFormataValor(dset.Fields("rtlValorMonetario").Value) * CR77Lib.oLib.CR_fFormataValor(dset.Fields("grrFatorMultipl").Value) / CR77Lib.oLib.CR_fFormataValor(dset.Fields("grrFatorDivisao").Value)
                            End If

                            dset.MoveNext()
                            If dset.EOF Then Exit Do
                        Loop
                        ' fim do DO!

                        ' Faz FOLHA Processada de Func @ Lotação do Func.
                        aux = ""
                        ' Each chosen column's Indice picks one value. Several columns are padded
                        ' with spaces to fixed widths (17 for codes, 70 for names, 10 for the
                        ' badge number), so values keep a constant width inside the semicolon
                        ' cells.
                        For i = 0 To (lstCampos(1).ListCount - 1)
                            If (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 1) Then
                                aux = aux & Empresa & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 2) Then
                                aux = aux & CR77Lib.oModObj.CR_fBuscaEmpNome(Empresa) & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 3) Then
                                aux = aux & NroFilial & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 4) Then

                                ' The branch-name lookup reads CR_CodEmpresa, so it is set to the
                                ' row's company just for the call and then restored to the login
                                ' company. Skipping the restore would leave later lookups working
                                ' on the wrong company.
                                CR77Lib.oModObj.CR_CodEmpresa = Empresa
                                aux = aux & CR77Lib.oModObj.CR_fGetNomeFilial(NroFilial) & ";"

                                CR77Lib.oModObj.CR_CodEmpresa = CR77LibLogin.HSIS.CodEmpresa 'Volta o Codigo da Empresa

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 5) Then
                                aux = aux & CodPessoa_Antes & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 6) Then
                                aux = aux & Matricula & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 7) Then
                                aux = aux & Strings.Left(NomeFunc & Space(70), 70) & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 8) Then
                                aux = aux & Strings.Left(CodLotacao & Space(17), 17) & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 9) Then
                                aux = aux & Strings.Left(NomeLotacao & Space(70), 70) & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 10) Then
                                aux = aux & DtAdmissao & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 11) Then
                                aux = aux & CodCargo & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 12) Then
                                aux = aux & Strings.Left(DescrCargo & Space(70), 70) & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 13) Then
                                aux = aux & DtDem & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 14) Then
                                aux = aux & CodTurno & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 15) Then
                                aux = aux & DescrTurno & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 16) Then
                                aux = aux & codgrps & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 17) Then
                                aux = aux & DescrReceb & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 18) Then
                                aux = aux & DescrTipoPessoa & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 19) Then
                                aux = aux & CR77Lib.oModObj.CR_fBuscaPIS(CodPessoa_Antes) & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 20) Then
                                aux = aux & CR77Lib.oModObj.CR_fBuscaCPF(CodPessoa_Antes) & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 21) Then
                                aux = aux & CR77Lib.oModObj.CR_fGetDtNascim(CodPessoa_Antes) & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 22) Then
                                aux = aux & Strings.Left(CodCCusto & Space(17), 17) & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 23) Then
                                aux = aux & Strings.Left(DescrCCusto & Space(70), 70) & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 24) Then
                                aux = aux & CodDisciplFuncionario & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 25) Then
                                aux = aux & DescrEscala & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 26) Then
                                aux = aux & Sexo & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 27) Then
                                aux = aux & CodIDFuncional & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 28) Then
                                aux = aux & DtIDFuncional & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 29) Then
                                aux = aux & Strings.Left(NroChapa & Space(10), 10) & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 30) Then
                                aux = aux & CodPessoaSuperv & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 31) Then
                                aux = aux & CR77Lib.oModObj.CR_fGetNomeGPS(Empresa, CodPessoaSuperv) & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 32) Then
                                aux = aux & CodAg & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 33) Then
                                aux = aux & NroAg & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 34) Then
                                aux = aux & NomeAg & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 35) Then
                                aux = aux & DtPagto & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 36) Then
                                aux = aux & CodDigCCorr & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 37) Then
                                aux = aux & NomeReduzido & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 38) Then
                                aux = aux & CodSitDescrAux & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 39) Then
                                aux = aux & DtAfast & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 40) Then
                                aux = aux & DtAfastFim & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 41) Then
                                aux = aux & DtAdm & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 42) Then
                                aux = aux & DtAdmFim & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 43) Then
                                aux = aux & DtDemOcorr & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 44) Then
                                aux = aux & DtDemFim & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 45) Then
                                aux = aux & PerAquisitivo & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 46) Then
                                aux = aux & NomeCateg & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 47) Then
                                aux = aux & DescrOcorrGrp & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 48) Then
                                aux = aux & NroCartTrab & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 49) Then
                                aux = aux & SerieCartTrab & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 50) Then
                                aux = aux & DtAdmCartTrab & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 51) Then
                                aux = aux & UFCTPS & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 52) Then
                                ' A supervisor code of −1 is printed as 0, and column 53 looks up
                                ' the name of the same code.
                                aux = aux & If(codSuperv = -1, 0, codSuperv) & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 53) Then
                                aux = aux & CR77Lib.oModObj.CR_fGetNomePessoa(codSuperv) & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 54) Then
                                aux = aux & ValorSalario & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 55) Then
                                aux = aux & CodUnNeg & ";"
                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice = 56) Then
                                aux = aux & NomeUnNeg & ";"

                            ElseIf (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice > 200) Then
                                ' Indices above 200 select user-defined person fields numbered
                                ' Indice − 200, so Indice 203 reads user field 3 for the current
                                ' person.
                                CR77Lib.oModObj.CR_fGetCampoUsuario(CodPessoa_Antes, (vEstruturaCampos(lstCampos(1).ItemData(i)).Indice - 200), RetCampoUsuario)
                                aux = aux & RetCampoUsuario & ";"
                            End If

                        Next
                        '--------------------------------------------------------------------------------------------------------------------------
                        'Coluna sub-grupos solicitado para ser INCLUIDO  (SOMENTE PARA ESTRUTURAS MODELOS PADRÕES)
                        '--------------------------------------------------------------------------------------------------------------------------
                        aux = Mid(aux, 1, Len6(aux) - 1)

                        ' The trailing semicolon of the descriptive part is dropped, then each
                        ' grid cell is appended as ";" plus the value with two decimals and no
                        ' thousands separator (1234.5 becomes "1234.50"). Cells go competence by
                        ' competence, with all subgroups of one competence before the next,
                        ' matching the header order.
                        For IdxCompet = 1 To NroProgr
                            For IdxSubGrupo = 1 To vAux_SubGrupo
                                aux = aux & ";" & Format6(ValorGrupo(IdxCompet, IdxSubGrupo), "##########0.00", 0, 0)
                            Next
                        Next
                        FilePrintLine6(arq, aux)

                        ' Zera ValorGrupo
                        For IdxCompet = 1 To NroProgr
                            ' Totals are built with additions, so the grid must be zeroed after
                            ' each line. Otherwise the next employee's line would include this
                            ' employee's amounts.
                            For IdxSubGrupo = 1 To vAux_SubGrupo
                                ValorGrupo(IdxCompet, IdxSubGrupo) = 0
                            Next
                        Next

                    End If
                Else ' QUEBRAS
                    ' In break mode the third key is the GRPS code when both the GRPS break and
                    ' iMetodoRateio 1 are chosen, and the allocation lotação in every other case.
                    If chkQuebraEFG.Value = 1 Then
                        If iMetodoRateio = 1 Then
                            LimiteQuebraFinal = dset.Fields("fihCodGRPS").Value
                        Else
                            LimiteQuebraFinal = dset.Fields("rtlCodLotacao").Value
                        End If
                    Else
                        LimiteQuebraFinal = dset.Fields("rtlCodLotacao").Value
                    End If

                    ' A break happens on any change of company, branch or third key. The first row
                    ' always breaks, because Empresa_Antes starts empty.
                    If Empresa_Antes <> dset.Fields("fihCodEmpresa").Value _
                       Or NroFilial_Antes <> dset.Fields("fihNroFilial").Value _
                       Or CodLotacao_Antes <> LimiteQuebraFinal Then

                        Empresa = Strings.Right("000" & dset.Fields("fihCodEmpresa").Value, 3)
                        NroFilial = dset.Fields("fihNroFilial").Value

                        If chkQuebraEFG.Value = 1 Then
                            If iMetodoRateio = 1 Then
                                CodLotacao = Trim(LimiteQuebraFinal)
                                NomeLotacao = CR77Lib.oLib.CR_fEliminaAcentos(CR77Lib.oModObj.CR_fGetNomeGPS(dset.Fields("fihCodEmpresa").Value, Val(LimiteQuebraFinal)), True)
                            Else
                                CodLotacao = Trim(LimiteQuebraFinal)
                                NomeLotacao = CR77Lib.oLib.CR_fEliminaAcentos(CR77Lib.oModObj.CR_fGetNomeLotacao(CR77Lib.P_EmpLotac, CStr(LimiteQuebraFinal)), True)
                            End If
                        Else
                            CodLotacao = Trim(LimiteQuebraFinal)
                            NomeLotacao = CR77Lib.oLib.CR_fEliminaAcentos(CR77Lib.oModObj.CR_fGetNomeLotacao(CR77Lib.P_EmpLotac, CStr(LimiteQuebraFinal)), True)
                        End If

                        ' Cost-center code and name are looked up only when the option is on. Even
                        ' then, the output below prints them only for the company, branch and
                        ' lotação break.
                        If chkIncluiCC.Value = 1 Then
                            CodCCusto = CR77Lib.oModObj.CR_fGetCodCCusto(CR77Lib.P_EmpLotac, CodLotacao)
                            DescrCCusto = CR77Lib.oModObj.CR_fGetNomeCCusto(CR77Lib.P_EmpCCusto, CodCCusto)
                        Else
                            CodCCusto = ""
                            DescrCCusto = ""
                        End If

                        NroFilial_Antes = dset.Fields("fihNroFilial").Value

                        If chkQuebraEFG.Value = 1 Then
                            If iMetodoRateio = 1 Then
                                CodLotacao_Antes = dset.Fields("fihCodGRPS").Value
                            Else
                                CodLotacao_Antes = dset.Fields("rtlCodLotacao").Value
                            End If
                        Else
                            CodLotacao_Antes = dset.Fields("rtlCodLotacao").Value
                        End If
                        Empresa_Antes = dset.Fields("fihCodEmpresa").Value
                        ' CodPessoa_Antes is reset to 0 so the first TC row of the new group
                        ' always counts. The two branches below refresh the stored keys from the
                        ' current row; for the company-and-branch break this makes lotação never
                        ' end the group, and for the company-only break it does the same for both
                        ' branch and lotação.
                        CodPessoa_Antes = 0
                        If chkQuebraEF.Value = 1 Then
                            CodLotacao_Antes = dset.Fields("rtlCodLotacao").Value
                        ElseIf chkQuebraE.Value = 1 Then
                            NroFilial_Antes = dset.Fields("fihNroFilial").Value
                            CodLotacao_Antes = dset.Fields("rtlCodLotacao").Value
                        End If

                        Do While Empresa_Antes = dset.Fields("fihCodEmpresa").Value And NroFilial_Antes = dset.Fields("fihNroFilial").Value And CodLotacao_Antes = LimiteQuebraFinal

                            ' Faz quebra por subgrupo
                            NroAuxFunc = NroAuxFunc + 1
                            CR77Lib.oProgresso.CR_SetProgresso("Exportação Rateio por Movimento...", NroAuxFunc * addReg)

                            For i = 1 To NroProgr
                                ' Achar o Mês pela Compet
                                If Compet(i) = dset.Fields("fihDataCompet").Value Then
                                    IdxCompet = i
                                    Exit For
                                End If
                            Next
                            If chkConsolidado.Value = 1 Then IdxCompet = 1

                            For i = 1 To vAux_SubGrupo
                                If SubGrupo(i) = dset.Fields("grrCodSubGrupo").Value Then
                                    IdxSubGrupo = i
                                    Exit For
                                End If
                            Next
                            If UCase(Trim("" & dset.Fields("gsgCodGrupamento").Value)) = "TC" Then
                                ' In break mode "TC" counts people rather than marking a flag. The
                                ' cell goes up by one each time the person, competence or subgroup
                                ' differs from the last TC row. Two rows of person 10 and one of
                                ' person 11 in the same cell give 2, and this works because the
                                ' ORDER BY keeps each person's rows together.
                                If CodPessoa_Antes <> dset.Fields("fihCodPessoa").Value Or Not (CompetAntes = IdxCompet) Or Not (SubGrupoAntes = IdxSubGrupo) Then
                                    ValorGrupo(IdxCompet, IdxSubGrupo) = ValorGrupo(IdxCompet, IdxSubGrupo) + 1
                                    CodPessoa_Antes = dset.Fields("fihCodPessoa").Value
                                    CompetAntes = IdxCompet
                                    SubGrupoAntes = IdxSubGrupo
                                End If
                            ElseIf UCase(Trim("" & dset.Fields("gsgCodGrupamento").Value)) = "R" Then
                                ValorGrupo(IdxCompet, IdxSubGrupo) = ValorGrupo(IdxCompet, IdxSubGrupo) + CR77Lib.oLib.CR_fFormataValor(dset.Fields("rtlValorReferencia").Value) * CR77Lib.oLib.CR_fFormataValor(dset.Fields("grrFatorMultipl").Value) / CR77Lib.oLib.CR_fFormataValor(dset.Fields("grrFatorDivisao").Value)
                            Else
                                ValorGrupo(IdxCompet, IdxSubGrupo) = ValorGrupo(IdxCompet, IdxSubGrupo) + CR77Lib.oLib.CR_fFormataValor(dset.Fields("rtlValorMonetario").Value) * CR77Lib.oLib.CR_fFormataValor(dset.Fields("grrFatorMultipl").Value) / CR77Lib.oLib.CR_fFormataValor(dset.Fields("grrFatorDivisao").Value)
                            End If

                            'UPGRADE_WARNING: L'objet dset a un nouveau comportement. Cliquez pour obtenir plus d'information : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
                            dset.MoveNext()
                            If dset.EOF Then Exit Do
                            ' The next row's third key is computed before the While test runs
                            ' again, because that test compares CodLotacao_Antes with
                            ' LimiteQuebraFinal rather than reading the field directly.
                            If chkQuebraEFG.Value = 1 Then
                                If iMetodoRateio = 1 Then
                                    LimiteQuebraFinal = dset.Fields("fihCodGRPS").Value
                                Else
                                    LimiteQuebraFinal = dset.Fields("rtlCodLotacao").Value
                                End If
                            Else
                                LimiteQuebraFinal = dset.Fields("rtlCodLotacao").Value
                            End If

                            ' Copying the current row's lotação, and for the company-only break
                            ' also its branch, into the stored keys makes those parts of the While
                            ' test always true. The group then continues until the company
                            ' changes, or the branch for the company-and-branch break.
                            If chkQuebraEF.Value = 1 Then 'agrupa por Lotacao + Filial
                                CodLotacao_Antes = dset.Fields("rtlCodLotacao").Value
                            ElseIf chkQuebraE.Value = 1 Then
                                NroFilial_Antes = dset.Fields("fihNroFilial").Value
                                CodLotacao_Antes = dset.Fields("rtlCodLotacao").Value
                            End If
                        Loop

                        ' Company, branch and lotação or GRPS breaks print the code padded to 17
                        ' and the name to 30. The company-and-branch break prints blanks in those
                        ' cells, and the company-only break also prints branch 0, keeping the same
                        ' four cells under the header.
                        If chkQuebraEFL.Value = 1 Or chkQuebraEFG.Value = 1 Then
                            aux = Empresa & ";" & NroFilial & ";" & Strings.Left(CodLotacao & Space(17), 17) & ";"
                            aux = aux & Strings.Left(NomeLotacao & Space(30), 30)

                        ElseIf chkQuebraEF.Value = 1 Then
                            aux = Empresa & ";" & NroFilial & ";" & Space(17) & ";"
                            aux = aux & Space(30)

                        Else
                            aux = Empresa & ";0;" & Space(17) & ";"
                            aux = aux & Space(30)
                        End If
                        ' With cost centers on, two more cells are always written to keep the
                        ' columns aligned, but they carry values only for the company, branch and
                        ' lotação break.
                        If chkIncluiCC.Value = 1 Then
                            If chkQuebraEFL.Value = 1 Then
                                aux = aux & ";" & Strings.Left(CodCCusto & Space(17), 17) & ";" & Strings.Left(DescrCCusto & Space(30), 30)

                            Else
                                aux = aux & ";" & Space(17) & ";" & Space(30)
                            End If
                        End If

                        For IdxCompet = 1 To NroProgr
                            For IdxSubGrupo = 1 To vAux_SubGrupo
                                aux = aux & ";" & Format6(ValorGrupo(IdxCompet, IdxSubGrupo), "##########0.00", 0, 0)
                            Next
                        Next
                        FilePrintLine6(arq, aux)

                        ' Zera ValorGrupo
                        For IdxCompet = 1 To NroProgr
                            For IdxSubGrupo = 1 To vAux_SubGrupo
                                ValorGrupo(IdxCompet, IdxSubGrupo) = 0
                            Next
                        Next
                    End If
                End If
            Loop
        End If
L1:
        ' Cleanup runs for normal completion, the early GoTo L1 exits and errors resumed from L2.
        ' The file is closed only once opened, and each recordset is closed only when it was
        ' created.
        If Index = 0 Then
            If Ruptura = True Then
                FileClose6(arq)
            End If
            Call CR77Lib.oProgresso.CR_Termina()
            If Not (dset Is Nothing) Then
                dset.Close()
            End If
            'UPGRADE_NOTE: Objet dset ne peut pas être supprimé. Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            dset = Nothing
            If Not (dsetaux Is Nothing) Then
                dsetaux.Close()
            End If
            'UPGRADE_NOTE: Objet dsetaux ne peut pas être supprimé. Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            dsetaux = Nothing
        End If
        'UPGRADE_WARNING: Le résultat de l'accès à un membre de AbsMouseCursor possède un nouveau comportement. Cliquez pour obtenir plus d'informations : 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        VisualBasic6_Support.Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

' Error 32755 is skipped silently and every other error is shown with its number and description.
' Both cases continue at L1, so the progress window, the file and the recordsets are released and
' the mouse pointer is reset.
L2:     If Err.Number <> 32755 Then
            RetErro = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Impressão", 0)
        End If
        Resume L1
        Resume
    End Sub

End Class
