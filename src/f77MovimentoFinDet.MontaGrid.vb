' Builds the header of a 66-column detail grid and, when a grid row is picked, loads that record
' into the TxDetalhe text-box array, indexes 0 to 68. GridDet_Click fills oMovDetalhe's key fields
' from form-level values (sDataGer, sHora_Geracao, sCompetencia, sEspecie_Pagamento) and from grid
' columns 6 and 28, calls MontaSet, then copies the result into the boxes. GridDet_DblClick runs
' that same load and then unlocks part of the form through sBloqueiaCampos(False) for editing. The
' PL1 picklist's Change event writes or clears the code/description box pairs for each picklist
' index, and its TrapError event passes errors to oErr.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class f77MovimentoFinDet
	Inherits VBLibrary.VB6Form
	
    ''' <summary>
    ''' Resets the grid to just its header row and writes the 66 captions, indexes 0 to 65, then
    ''' sets their alignment and widths. GridDet_Click reads columns 6 and 28 of the selected row as
    ''' load keys, so any reordering here must keep those two indexes in step with that handler.
    ''' </summary>
    Sub sMontaGrid()

        GridDet.Clear()
        ' Clear only empties cell text, so Rows = 1 is what drops every data row; Cols = 66 gives
        ' column indexes 0 through 65.
        GridDet.Cols = 66
        GridDet.Rows = 1
        ' Each Col/Text pair below writes into row 0, the only row left, so every caption lands in
        ' the header row.
        GridDet.Row = 0

        GridDet.Col = 0
        GridDet.Text = "Data"

        GridDet.Col = 1
        GridDet.Text = "Hora"

        GridDet.Col = 2
        GridDet.Text = "Título"

        GridDet.Col = 3
        GridDet.Text = "Cód.Série"

        GridDet.Col = 4
        GridDet.Text = "Cód.Espécie"

        GridDet.Col = 5
        GridDet.Text = "Descr. Espécie"

        ' GridDet_Click passes this column's text (index 6) to the loader as the branch key, so
        ' this column must keep holding the branch code.
        GridDet.Col = 6
        GridDet.Text = "Cód.Filial Humanus"

        GridDet.Col = 7
        GridDet.Text = "Descr. Filial Humanus"

        GridDet.Col = 8
        GridDet.Text = "Cód.Centro Custo"

        GridDet.Col = 9
        GridDet.Text = "Descr. Centro de Custo"

        GridDet.Col = 10
        GridDet.Text = "Valor Título"

        GridDet.Col = 11
        GridDet.Text = "Cod.Emp.Ctbl./Fin."

        GridDet.Col = 12
        GridDet.Text = "Razão Social Ctbl./Fin."

        GridDet.Col = 13
        GridDet.Text = "Superv.Emp.Ctbl./Fin."

        GridDet.Col = 14
        GridDet.Text = "Cod.Filial Ctbl./Fin."

        GridDet.Col = 15
        GridDet.Text = "Superv.Filial Ctbl./Fin."

        GridDet.Col = 16
        GridDet.Text = "Competência"

        GridDet.Col = 17
        GridDet.Text = "Cód.Sigla Área"

        GridDet.Col = 18
        GridDet.Text = "Descr.Sigla Área"

        GridDet.Col = 19
        GridDet.Text = "Cód.Sigla Pagto."

        GridDet.Col = 20
        GridDet.Text = "Descr.Sigla Pagto."

        GridDet.Col = 21
        GridDet.Text = "Cód.Calendário"

        GridDet.Col = 22
        GridDet.Text = "Descr.Calendário"

        GridDet.Col = 23
        GridDet.Text = "Flout"

        GridDet.Col = 24
        GridDet.Text = "Flout (+ ou -)"

        GridDet.Col = 25
        GridDet.Text = "Flout (A ou P)"

        GridDet.Col = 26
        GridDet.Text = "Cód.Nat.Despesa"

        GridDet.Col = 27
        GridDet.Text = "Descr.Nat.Despesa"

        ' GridDet_Click reads index 28 as the record's line key, so this column must keep holding
        ' the line number.
        GridDet.Col = 28
        GridDet.Text = "Linha do Título"

        GridDet.Col = 29
        GridDet.Text = "Emissão"

        GridDet.Col = 30
        GridDet.Text = "Vencimento"

        GridDet.Col = 31
        GridDet.Text = "Invoice"

        GridDet.Col = 32
        GridDet.Text = "Cód.Status Tit."

        GridDet.Col = 33
        GridDet.Text = "Descr.Status Tit."

        GridDet.Col = 34
        GridDet.Text = "Cód.Moeda"

        GridDet.Col = 35
        GridDet.Text = "Descr.Moeda"

        GridDet.Col = 36
        GridDet.Text = "Tipo Fornecedor"

        GridDet.Col = 37
        GridDet.Text = "Cod.Fornecedor"

        GridDet.Col = 38
        GridDet.Text = "Nome Fornecedor"

        GridDet.Col = 39
        GridDet.Text = "Tipo Pessoa"

        GridDet.Col = 40
        GridDet.Text = "Matrícula"

        GridDet.Col = 41
        GridDet.Text = "Nome Colaborador"

        GridDet.Col = 42
        GridDet.Text = "CPF Colaborador"

        GridDet.Col = 43
        GridDet.Text = "Cod.Sit.Colab."

        GridDet.Col = 44
        GridDet.Text = "Descr.Sit.Colab."

        GridDet.Col = 45
        GridDet.Text = "Natureza"

        GridDet.Col = 46
        GridDet.Text = "Conta Contábil"

        GridDet.Col = 47
        GridDet.Text = "Histórico Contábil"

        GridDet.Col = 48
        GridDet.Text = "Cód.Classe Financ."

        GridDet.Col = 49
        GridDet.Text = "Cod.MDO"

        GridDet.Col = 50
        GridDet.Text = "Descr. Mão de Obra."

        GridDet.Col = 51
        GridDet.Text = "Cod.Time"

        GridDet.Col = 52
        GridDet.Text = "Descr. Time"

        GridDet.Col = 53
        GridDet.Text = "Cod.Projeto"

        GridDet.Col = 54
        GridDet.Text = "Descr. Projeto"

        GridDet.Col = 55
        GridDet.Text = "Cod.Atividade"

        GridDet.Col = 56
        GridDet.Text = "Descr. Atividade"

        GridDet.Col = 57
        GridDet.Text = "Cod.Patr.Afetação"

        GridDet.Col = 58
        GridDet.Text = "Cod.Aprov."

        GridDet.Col = 59
        GridDet.Text = "Nome Aprovador"

        GridDet.Col = 60
        GridDet.Text = "E-mail Aprovador"

        GridDet.Col = 61
        GridDet.Text = "Cod.Usuário"

        GridDet.Col = 62
        GridDet.Text = "Nome Usuário"

        GridDet.Col = 63
        GridDet.Text = "E-mail Usuário"

        GridDet.Col = 64
        GridDet.Text = "Texto de Erro"

        GridDet.Col = 65
        GridDet.Text = "Data Sistema"

        ' The loop covers indexes 0 through 64 only, so column 65, "Data Sistema", keeps its
        ' existing fixed alignment.
        For ContLinha As Short = 0 To 64

            GridDet.set_FixedAlignment(ContLinha, VBLibrary.MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

        Next

        ' ColWidth on this grid is in twips, 1440 to the inch. For example, 4000 for "Histórico
        ' Contábil" (index 47) is roughly 2.8 inches, and 800 for "Flout" is just over half an
        ' inch.
        GridDet.set_ColWidth(0, 1000)
        GridDet.set_ColWidth(1, 1000)
        GridDet.set_ColWidth(2, 1000)
        GridDet.set_ColWidth(3, 1400)
        GridDet.set_ColWidth(4, 1400)
        GridDet.set_ColWidth(5, 2000)
        GridDet.set_ColWidth(6, 1600)
        GridDet.set_ColWidth(7, 2000)
        GridDet.set_ColWidth(8, 1500)
        GridDet.set_ColWidth(9, 2000)
        GridDet.set_ColWidth(10, 1500)
        GridDet.set_ColWidth(11, 1600)
        GridDet.set_ColWidth(12, 2000)
        GridDet.set_ColWidth(13, 1800)
        GridDet.set_ColWidth(14, 1700)
        GridDet.set_ColWidth(15, 1700)
        GridDet.set_ColWidth(16, 1200)
        GridDet.set_ColWidth(17, 1300)
        GridDet.set_ColWidth(18, 2000)
        GridDet.set_ColWidth(19, 1400)
        GridDet.set_ColWidth(20, 2000)
        GridDet.set_ColWidth(21, 1400)
        GridDet.set_ColWidth(22, 2000)
        GridDet.set_ColWidth(23, 800)
        GridDet.set_ColWidth(24, 1200)
        GridDet.set_ColWidth(25, 1200)
        GridDet.set_ColWidth(26, 1400)
        GridDet.set_ColWidth(27, 2000)
        GridDet.set_ColWidth(28, 1300)
        GridDet.set_ColWidth(29, 1100)
        GridDet.set_ColWidth(30, 1100)
        GridDet.set_ColWidth(31, 1000)
        GridDet.set_ColWidth(32, 1300)
        GridDet.set_ColWidth(33, 2000)
        GridDet.set_ColWidth(34, 1000)
        GridDet.set_ColWidth(35, 1500)
        GridDet.set_ColWidth(36, 1400)
        GridDet.set_ColWidth(37, 1400)
        GridDet.set_ColWidth(38, 2000)
        GridDet.set_ColWidth(39, 1000)
        GridDet.set_ColWidth(40, 1200)
        GridDet.set_ColWidth(41, 2500)
        GridDet.set_ColWidth(42, 1400)
        GridDet.set_ColWidth(43, 1300)
        GridDet.set_ColWidth(44, 2000)
        GridDet.set_ColWidth(45, 1000)
        GridDet.set_ColWidth(46, 1400)
        GridDet.set_ColWidth(47, 4000)
        GridDet.set_ColWidth(48, 1600)
        GridDet.set_ColWidth(49, 1000)
        GridDet.set_ColWidth(50, 2000)
        GridDet.set_ColWidth(51, 1300)
        GridDet.set_ColWidth(52, 2000)
        GridDet.set_ColWidth(53, 1300)
        GridDet.set_ColWidth(54, 2200)
        GridDet.set_ColWidth(55, 1300)
        GridDet.set_ColWidth(56, 2250)
        GridDet.set_ColWidth(57, 1500)
        GridDet.set_ColWidth(58, 1000)
        GridDet.set_ColWidth(59, 2000)
        GridDet.set_ColWidth(60, 1500)
        GridDet.set_ColWidth(61, 1100)
        GridDet.set_ColWidth(62, 1500)
        GridDet.set_ColWidth(63, 1500)
        GridDet.set_ColWidth(64, 2150)
        GridDet.set_ColWidth(65, 1200)

    End Sub

    ''' <summary>
    ''' Loads the clicked row's full record and shows it read-only. Blank rows and failed loads
    ''' reset the form through the toolbar's clean button. Any runtime error goes to TrataErro and
    ''' ends at FechaRotina.
    ''' </summary>
    Private Sub GridDet_Click() Handles GridDet.Click

        On Error GoTo TrataErro

        With GridDet

            ' Moving Col within the current row makes .Text return that row's Data cell. A blank
            ' value there means the click is not on a loaded record.
            .Col = 0

            If VB.Trim(.Text) = "" Then

                ' Simulating the toolbar's clean button lets the toolbar's own handler reset the
                ' form, rather than this routine clearing fields itself.
                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.CRTBClean)

                Exit Sub

            End If

        End With

        ' The record key mixes form-level values, which must already be set when the grid is
        ' clicked, the company from HSIS, and two grid cells. Only the branch and the line come
        ' from the clicked row itself.
        With oMovDetalhe

            .ID_DATA_GERACAO = sDataGer
            .ID_HORA_GERACAO = sHora_Geracao
            .ID_EMP_CODIGO_HUMANUS = HSIS.CodEmpresa
            ' RowSel is the end row of the selection; after a plain single click it equals the
            ' clicked row.
            .ID_FILIAL_CODIGO_HUMANUS = GridDet.get_TextMatrix(GridDet.RowSel, 6)
            .ID_COMPETENCIA = sCompetencia
            .ID_ESPECIE_PAGAMENTO = sEspecie_Pagamento
            .ID_LINHA = GridDet.get_TextMatrix(GridDet.RowSel, 28)
            .TotalSet = False

            ' When MontaSet reports a non-zero Retorno, the form is reset as for a blank row, the
            ' user is told and the routine leaves.
            .MontaSet()

            If .Retorno <> 0 Then

                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.CRTBClean)
                MsgBox("Não foi possível carregar o registro selecionado.", MsgBoxStyle.Exclamation)
                Exit Sub

            End If

            ' The text-box indexes do not follow the grid's column order. For example, the title
            ' goes to box 16 while the line goes to box 30. The same indexes are locked in
            ' sBloqueiaCampos and filled in PL1_Change, so all three must change together.
            TxDetalhe.Item(0).Text = .ID_DATA_GERACAO
            TxDetalhe.Item(1).Text = .ID_HORA_GERACAO
            TxDetalhe.Item(2).Text = .ID_EMP_CODIGO_HUMANUS
            TxDetalhe.Item(3).Text = .ID_EMP_RAZAO_SOC_HUMANUS
            TxDetalhe.Item(4).Text = .ID_EMP_COD_FIN_CONTABIL
            TxDetalhe.Item(5).Text = .ID_EMP_RAZAO_SOC_FIN_CONT
            TxDetalhe.Item(6).Text = .ID_EMP_SUP_FIN_CONTABIL
            TxDetalhe.Item(7).Text = .ID_FILIAL_CODIGO_HUMANUS
            TxDetalhe.Item(8).Text = .ID_FILIAL_DENOMINACAO_HUMANUS
            TxDetalhe.Item(9).Text = .ID_FILIAL_COD_FIN_CONTABIL
            TxDetalhe.Item(10).Text = .ID_FILIAL_SUP_FIN_CONTABIL
            TxDetalhe.Item(11).Text = .ID_COMPETENCIA
            TxDetalhe.Item(12).Text = .ID_ESPECIE_PAGAMENTO
            TxDetalhe.Item(13).Text = .ID_ESPECIE_PAGAMENTO_DENOM
            TxDetalhe.Item(14).Text = .ID_SIGLA_AREA
            TxDetalhe.Item(15).Text = .ID_SIGLA_PAGAMENTO
            TxDetalhe.Item(16).Text = .ID_TITULO
            TxDetalhe.Item(17).Text = .ID_SERIE
            TxDetalhe.Item(18).Text = .ID_CALENDARIO
            TxDetalhe.Item(19).Text = .ID_CALENDARIO_DENOMINACAO
            TxDetalhe.Item(20).Text = .ID_FLOUT
            TxDetalhe.Item(21).Text = .ID_FLOUT_SINAL
            TxDetalhe.Item(22).Text = .ID_FLOUT_A_P
            TxDetalhe.Item(23).Text = .ID_NATUREZA_DESPESA
            TxDetalhe.Item(24).Text = .ID_NATUREZA_DESPESA_DENOM
            TxDetalhe.Item(25).Text = .ID_DATA_EMISSAO
            TxDetalhe.Item(26).Text = .ID_DATA_VENCIMENTO
            TxDetalhe.Item(27).Text = .ID_INVOICE
            TxDetalhe.Item(28).Text = .ID_STATUS_TITULO
            TxDetalhe.Item(29).Text = .ID_STATUS_TITULO_DENOMINACAO
            TxDetalhe.Item(30).Text = .ID_LINHA
            TxDetalhe.Item(31).Text = .ID_TIPO_FORNECEDOR
            TxDetalhe.Item(32).Text = .ID_FORNECEDOR_CODIGO

            ' The supplier name goes to only one of two boxes, and the other is emptied. Type "G"
            ' (Trim lets "G " match too) puts it in box 38; any other type, including blank, puts
            ' it in box 67.
            If Trim(.ID_TIPO_FORNECEDOR) = "G" Then

                TxDetalhe.Item(38).Text = .ID_RAZAO_SOCIAL_FORNECEDOR
                TxDetalhe.Item(67).Text = ""

            Else

                TxDetalhe.Item(67).Text = .ID_RAZAO_SOCIAL_FORNECEDOR
                TxDetalhe.Item(38).Text = ""

            End If

            TxDetalhe.Item(33).Text = .ID_TIPO_PESSOA_COLABORADOR
            TxDetalhe.Item(34).Text = .ID_MATRICULA_COLABORADOR
            TxDetalhe.Item(35).Text = .ID_CPF_COLABORADOR
            TxDetalhe.Item(36).Text = .ID_SITUACAO_COLABORADOR
            TxDetalhe.Item(37).Text = .ID_SIT_COLAB_DENOMINACAO
            TxDetalhe.Item(39).Text = .ID_NATUREZA_LANCAMENTO
            TxDetalhe.Item(40).Text = .ID_CONTA_CONTABIL
            TxDetalhe.Item(41).Text = .ID_CLASSE_FINANCEIRA_CODIGO
            TxDetalhe.Item(42).Text = .ID_CENTRO_CUSTO_CODIGO
            TxDetalhe.Item(43).Text = .ID_CENTRO_CUSTO_DENOMINACAO
            TxDetalhe.Item(44).Text = .ID_HISTORICO_CONTABIL
            TxDetalhe.Item(45).Text = .ID_MAOOBRA_CODIGO
            TxDetalhe.Item(46).Text = .ID_MAOOBRA_DENOMINACAO
            TxDetalhe.Item(47).Text = .ID_TIME_CODIGO
            TxDetalhe.Item(48).Text = .ID_TIME_DENOMINACAO
            TxDetalhe.Item(49).Text = .ID_PROJETO_CODIGO
            TxDetalhe.Item(50).Text = .ID_PROJETO_DENOMINACAO
            TxDetalhe.Item(51).Text = .ID_PROJETO_ATIVIDADE_CODIGO
            TxDetalhe.Item(52).Text = .ID_PROJETO_ATIVIDADE_DENOM
            ' VB6-style format with two fixed decimals. For example, 1234.5 shows as "1234.50";
            ' because "#" forces no leading digit, 0.5 shows as ".50".
            TxDetalhe.Item(53).Text = VBLibrary.VB6Methods.Format6(.ID_VALOR, "####.00", 0, 0)
            TxDetalhe.Item(54).Text = .ID_MOEDA
            TxDetalhe.Item(55).Text = .ID_APROVADOR_CODIGO
            TxDetalhe.Item(56).Text = .ID_APROVADOR_DENOMINACAO
            TxDetalhe.Item(57).Text = .ID_APROVADOR_EMAIL
            TxDetalhe.Item(58).Text = .ID_USR_HUMANUS_GERADOR
            TxDetalhe.Item(59).Text = .ID_USR_HUMANUS_GERADOR_DENOM
            TxDetalhe.Item(60).Text = .ID_USR_HUMANUS_GERADOR_EMAIL
            TxDetalhe.Item(61).Text = .ID_TEXTO_ERRO
            TxDetalhe.Item(62).Text = .ID_DATA_SYSTEM
            ' Boxes 63 to 66 hold descriptions that the record does not carry. Each is looked up
            ' by CR_f77GetDescrFinanc from a table name and the code just loaded; the currency
            ' lookup passes 2 as its first argument where the others pass 1.
            TxDetalhe.Item(63).Text = oModObj.CR_f77GetDescrFinanc(1, "FIN_SERIEPAGTO", .ID_SERIE)
            TxDetalhe.Item(64).Text = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLAREAGER", .ID_SIGLA_AREA)
            TxDetalhe.Item(65).Text = oModObj.CR_f77GetDescrFinanc(1, "FIN_SIGLPAGTIT", .ID_SIGLA_PAGAMENTO)
            TxDetalhe.Item(66).Text = oModObj.CR_f77GetDescrFinanc(2, "INDIC_ECONOMICO", .ID_MOEDA)
            TxDetalhe.Item(68).Text = .ID_PATR_AFETACAO_CODIGO

            ' Puts the toolbar in its state for a freshly loaded record. GridDet_DblClick
            ' overrides this with its own string after calling this routine.
            CRTBAR1.CR_SetBarra("2122200")

        End With

        With GridDet

            ' Col was set to 0 earlier, so stretching ColSel to the last index (65) highlights the
            ' whole clicked row.
            .ColSel = .Cols - 1

        End With

' Reached both at normal completion and through Resume from TrataErro, so the mouse pointer is
' restored on every path that passes the blank-row check.
FechaRotina:

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

        Exit Sub

TrataErro:

        ' The error number and description are shown through oErr with vbCritical and this
        ' routine's name; the call's result is kept in x.
        x = oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "GridDet_Click", 0)

        Resume FechaRotina

    End Sub

    ''' <summary>
    ''' Loads the row through GridDet_Click and then opens part of the form for editing. This
    ''' routine's own blank-row check is needed because on a blank row the click handler exits early
    ''' without calling MontaSet. Retorno would then still hold a value from an earlier load, and
    ''' the fields could be unlocked for nothing.
    ''' </summary>
    Private Sub GridDet_DblClick() Handles GridDet.DblClick

        With GridDet

            .Col = 0

            If VB.Trim(.Text) = "" Then

                CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.CRTBClean)

                Exit Sub

            End If

        End With

        GridDet_Click()

        ' A non-zero Retorno means the click handler has already cleaned the form and told the
        ' user, so the fields stay locked.
        If oMovDetalhe.Retorno <> 0 Then

            Exit Sub

        End If

        ' Unlocks the form, which sBloqueiaCampos then partly relocks. The toolbar string then
        ' switches the bar to its editing state.
        sBloqueiaCampos(False)
        CRTBAR1.CR_SetBarra("2211100")

    End Sub

    ''' <summary>
    ''' Empties every box from index 0 to 68, the full range filled by GridDet_Click, including the
    ''' picklist-derived boxes 63 to 68.
    ''' </summary>
    Private Sub sLimpaCampos()

        With Me

            For ContLinha As Short = 0 To 68

                .TxDetalhe.Item(ContLinha).Text = ""

            Next

        End With

    End Sub

    ''' <summary>
    ''' A pTipo of True locks all 69 boxes and disables the picklist buttons. False unlocks all
    ''' boxes and enables buttons 0 to 18 except 8, then relocks the keys and every picklist-filled
    ''' box. With False, only boxes 9, 10, 20, 21, 22, 25, 26, 27, 31, 35, 39, 40, 41, 44, 53, 57,
    ''' 59, 61 and 62 stay editable; fields in locked boxes can change only through PL1_Change.
    ''' </summary>
    Private Sub sBloqueiaCampos(ByRef pTipo As Boolean)

        With Me

            For ContLinha As Short = 0 To 68

                ' Somente Leitura
                .TxDetalhe.Item(ContLinha).Locked = pTipo

            Next

            .cmdPLst.Item(0).Enabled = Not pTipo
            .cmdPLst.Item(1).Enabled = Not pTipo
            .cmdPLst.Item(2).Enabled = Not pTipo
            .cmdPLst.Item(3).Enabled = Not pTipo
            .cmdPLst.Item(4).Enabled = Not pTipo
            .cmdPLst.Item(5).Enabled = Not pTipo
            .cmdPLst.Item(6).Enabled = Not pTipo
            .cmdPLst.Item(7).Enabled = Not pTipo
            .cmdPLst.Item(8).Enabled = Not pTipo
            ' This overrides the line before it, so button 8 ends up disabled whatever pTipo is.
            .cmdPLst.Item(8).Enabled = False
            .cmdPLst.Item(9).Enabled = Not pTipo
            .cmdPLst.Item(10).Enabled = Not pTipo
            .cmdPLst.Item(11).Enabled = Not pTipo
            .cmdPLst.Item(12).Enabled = Not pTipo
            .cmdPLst.Item(13).Enabled = Not pTipo
            .cmdPLst.Item(14).Enabled = Not pTipo
            .cmdPLst.Item(15).Enabled = Not pTipo
            .cmdPLst.Item(16).Enabled = Not pTipo
            .cmdPLst.Item(17).Enabled = Not pTipo
            .cmdPLst.Item(18).Enabled = Not pTipo

            ' These relocks must come after the loop and the button block. Running them before the
            ' loop would let the loop's Locked = pTipo undo them when pTipo is False.
            .TxDetalhe.Item(0).Locked = True        'Data
            .TxDetalhe.Item(1).Locked = True        'Hora
            .TxDetalhe.Item(16).Locked = True       'Titulo
            .TxDetalhe.Item(17).Locked = True       'Serie
            .TxDetalhe.Item(63).Locked = True       'Descr Série
            .TxDetalhe.Item(2).Locked = True        'Cod Emp Human
            .TxDetalhe.Item(3).Locked = True        'Razao Soc Emp Human
            .TxDetalhe.Item(4).Locked = True        'Cod.Emp Financ
            .TxDetalhe.Item(5).Locked = True        'Razao Soc Emp Financ
            .TxDetalhe.Item(6).Locked = True        'Supervisor Empresa
            .TxDetalhe.Item(7).Locked = True        'Cod Filial Human
            .TxDetalhe.Item(8).Locked = True        'Descr Filial Human
            .TxDetalhe.Item(11).Locked = True       'Competencia
            .TxDetalhe.Item(12).Locked = True       'Especie
            .TxDetalhe.Item(13).Locked = True       'Desc Espécie
            .TxDetalhe.Item(14).Locked = True       'Cod.Sigla Area
            .TxDetalhe.Item(64).Locked = True       'Descr.Sigla Area
            .TxDetalhe.Item(15).Locked = True       'Cod.Sigla Pagto.
            .TxDetalhe.Item(65).Locked = True       'Descr.Sigla Pagto.
            .TxDetalhe.Item(18).Locked = True       'Cod.Calendario
            .TxDetalhe.Item(19).Locked = True       'Descr.Calendario
            .TxDetalhe.Item(23).Locked = True       'Cod.Nat.Despesa
            .TxDetalhe.Item(24).Locked = True       'Descr.Nat.Despesa
            .TxDetalhe.Item(30).Locked = True       'Linha Titulo
            .TxDetalhe.Item(28).Locked = True       'Cod.Status Titulo
            .TxDetalhe.Item(29).Locked = True       'Descr.Status Titulo
            .TxDetalhe.Item(54).Locked = True       'Cod.Moeda
            .TxDetalhe.Item(66).Locked = True       'Descr.Moeda
            .TxDetalhe.Item(32).Locked = True       'Cod.Fornecedor
            .TxDetalhe.Item(38).Locked = True       'Razao Social Fornec.
            .TxDetalhe.Item(33).Locked = True       'Tipo Pessoa
            .TxDetalhe.Item(34).Locked = True       'Matricula Colab.
            .TxDetalhe.Item(67).Locked = True       'Nome Colaborador
            .TxDetalhe.Item(36).Locked = True       'Cod.Situação Colab.
            .TxDetalhe.Item(37).Locked = True       'Descr.Situação Colab.
            .TxDetalhe.Item(42).Locked = True       'Cod.Centro Custo
            .TxDetalhe.Item(43).Locked = True       'Descr.Centro Custo
            .TxDetalhe.Item(45).Locked = True       'Cod.MDO
            .TxDetalhe.Item(46).Locked = True       'Descr.MDO
            .TxDetalhe.Item(47).Locked = True       'Cod.Time
            .TxDetalhe.Item(48).Locked = True       'Descr.Time
            .TxDetalhe.Item(49).Locked = True       'Cod.Projeto
            .TxDetalhe.Item(50).Locked = True       'Descr.Projeto
            .TxDetalhe.Item(51).Locked = True       'Cod.Atividade
            .TxDetalhe.Item(52).Locked = True       'Descr.Atividade
            .TxDetalhe.Item(55).Locked = True       'Cod.Aprovador
            .TxDetalhe.Item(56).Locked = True       'Nome Aprovador
            .TxDetalhe.Item(58).Locked = True       'Cod.Usuario
            .TxDetalhe.Item(60).Locked = True       'E-mail Usuario
            .TxDetalhe.Item(68).Locked = True       'Cod.Patr.Afetação

        End With

    End Sub

    ''' <summary>
    ''' Status False clears the box pair tied to the picklist index; True writes the chosen code
    ''' from Retorno1 and its description from Retorno2. Index 9 has a code box only, and index 18
    ''' fills one box from Retorno3. Index 4 always writes the supplier name to box 38, unlike
    ''' GridDet_Click, which chooses 38 or 67 by supplier type; index 10 writes the colaborador name
    ''' to box 67. Unlisted indexes change nothing.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        If Status = False Then

            With Me

                Select Case Indice

                    Case 0 'Sigla Area Contabil

                        TxDetalhe.Item(14).Text = ""
                        TxDetalhe.Item(64).Text = ""

                    Case 1 'Sigla Pagto.

                        TxDetalhe.Item(15).Text = ""
                        TxDetalhe.Item(65).Text = ""

                    Case 2 'Espécie Pagamento

                        TxDetalhe.Item(17).Text = ""
                        TxDetalhe.Item(63).Text = ""

                    Case 3 'Natureza Despesa

                        TxDetalhe.Item(23).Text = ""
                        TxDetalhe.Item(24).Text = ""

                    Case 4 'Cod Fornecedor

                        TxDetalhe.Item(32).Text = ""
                        TxDetalhe.Item(38).Text = ""

                    Case 5  'Cod Time

                        TxDetalhe.Item(47).Text = ""
                        TxDetalhe.Item(48).Text = ""

                    Case 6 'Cod.Moeda

                        TxDetalhe.Item(54).Text = ""
                        TxDetalhe.Item(66).Text = ""

                    Case 7 'Cod Calendario Contábil

                        TxDetalhe.Item(18).Text = ""
                        TxDetalhe.Item(19).Text = ""

                    Case 8 ' Status Titulo

                        TxDetalhe.Item(28).Text = ""
                        TxDetalhe.Item(29).Text = ""

                    Case 9 ' Tipo Pessoa

                        TxDetalhe.Item(33).Text = ""

                    Case 10 ' Matricula Colaborador

                        TxDetalhe.Item(34).Text = ""
                        TxDetalhe.Item(67).Text = ""

                    Case 11 ' Cod.Situação Colaborador

                        TxDetalhe.Item(36).Text = ""
                        TxDetalhe.Item(37).Text = ""

                    Case 12 ' Cod.Centro Custo

                        TxDetalhe.Item(42).Text = ""
                        TxDetalhe.Item(43).Text = ""

                    Case 13 ' Cod.Mao de Obra

                        TxDetalhe.Item(45).Text = ""
                        TxDetalhe.Item(46).Text = ""

                    Case 14 ' Cod out Projeto

                        TxDetalhe.Item(49).Text = ""
                        TxDetalhe.Item(50).Text = ""

                    Case 15 ' Cod out Atividade

                        TxDetalhe.Item(51).Text = ""
                        TxDetalhe.Item(52).Text = ""

                    Case 16 ' Cod out Aprovador

                        TxDetalhe.Item(55).Text = ""
                        TxDetalhe.Item(56).Text = ""

                    Case 17 ' Cod out Usuário

                        TxDetalhe.Item(58).Text = ""
                        TxDetalhe.Item(59).Text = ""

                    Case 18 ' Cod. Patr. Afetação.

                        TxDetalhe.Item(68).Text = ""

                    Case Else

                End Select

            End With

            ' Leaving here keeps the fill block below from running on a cleared picklist, after
            ' the pointer has been restored.
            Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
            Exit Sub

        End If

        With PL1

            Select Case Indice

                Case 0  'Sigla Area Contabil

                    TxDetalhe.Item(14).Text = .Retorno1
                    TxDetalhe.Item(64).Text = .Retorno2

                Case 1 'Sigla Pagamento

                    TxDetalhe.Item(15).Text = .Retorno1
                    TxDetalhe.Item(65).Text = .Retorno2

                Case 2 'Especie Pagamento

                    TxDetalhe.Item(17).Text = .Retorno1
                    TxDetalhe.Item(63).Text = .Retorno2

                Case 3 'Natureza Despesa

                    TxDetalhe.Item(23).Text = .Retorno1
                    TxDetalhe.Item(24).Text = .Retorno2

                Case 4 'Cod.Fornecedor

                    TxDetalhe.Item(32).Text = .Retorno1
                    TxDetalhe.Item(38).Text = .Retorno2

                Case 5 'Cod Time

                    TxDetalhe.Item(47).Text = .Retorno1
                    TxDetalhe.Item(48).Text = .Retorno2

                Case 6 'Moeda Contábil

                    TxDetalhe.Item(54).Text = .Retorno1
                    TxDetalhe.Item(66).Text = .Retorno2

                Case 7 'Cod Calendario Contábil

                    TxDetalhe.Item(18).Text = .Retorno1
                    TxDetalhe.Item(19).Text = .Retorno2

                Case 8 ' Status Titulo

                    TxDetalhe.Item(28).Text = .Retorno1
                    TxDetalhe.Item(29).Text = .Retorno2

                Case 9 ' Tipo Pessoa

                    TxDetalhe.Item(33).Text = .Retorno1


                Case 10 ' Matricula Colaborador

                    TxDetalhe.Item(34).Text = .Retorno1
                    TxDetalhe.Item(67).Text = .Retorno2


                Case 11 ' Cod.Situação Colaborador

                    TxDetalhe.Item(36).Text = .Retorno1
                    TxDetalhe.Item(37).Text = .Retorno2

                Case 12 ' Cod.Centro Custo

                    TxDetalhe.Item(42).Text = .Retorno1
                    TxDetalhe.Item(43).Text = .Retorno2

                Case 13 ' Cod.Mao De Obra

                    TxDetalhe.Item(45).Text = .Retorno1
                    TxDetalhe.Item(46).Text = .Retorno2

                Case 14 ' Cod out Projeto

                    TxDetalhe.Item(49).Text = .Retorno1
                    TxDetalhe.Item(50).Text = .Retorno2

                Case 15 ' Cod out Atividade

                    TxDetalhe.Item(51).Text = .Retorno1
                    TxDetalhe.Item(52).Text = .Retorno2

                Case 16 ' Cod out Aprovador

                    TxDetalhe.Item(55).Text = .Retorno1
                    TxDetalhe.Item(56).Text = .Retorno2

                Case 17 ' Cod out Usuário

                    TxDetalhe.Item(58).Text = .Retorno1
                    TxDetalhe.Item(59).Text = .Retorno2

                Case 18 ' Cod. Patr. Afetação.

                    ' Patrimony affectation uses Retorno3, not Retorno1, and has no description
                    ' box.
                    TxDetalhe.Item(68).Text = .Retorno3

                Case Else

            End Select

        End With

        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Hands the picklist's error code and description to oErr with 16, the vbCritical style value,
    ''' and "Picklist" as the origin; Tipo and OndeOcorreu are not passed on. The pointer is reset
    ''' because the picklist's wait state ends with the error.
    ''' </summary>
    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError

        oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault

    End Sub

End Class
