' Maintains "de-para" records, each mapping a code on the Humanus side to a destination code and
' description for one type chosen in cmbTipoDePara. Form_Load fills the combo with fixed types,
' customer-specific types and types read from oCaracHeader. Each item's ItemData holds a numeric
' type code, and its text starts with a 17-character table name that becomes oDePara.TipoDePara.
' sMontaGrid lists the records of the selected type in msfDados, and clicking a row loads one
' record into the fields. The toolbar handler then drives insert, edit, delete and cancel through
' the shared oDePara object. Lookups are configured on PL1 in cmdPlist_Click, and their results
' come back through PL1_Change.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports VBLibrary

Partial Friend Class frmCadDePara
    Inherits VB6Form

    ''' <summary>
    ''' Used only inside Form_Load to read the extra combo entries, then released there.
    ''' </summary>
    Private oCaracHeader As oCaracHeader
    ''' <summary>
    ''' Shared by the grid, the row clicks and the toolbar. Every user sets TipoDePara, CodHumanus
    ''' and TotalSet again before calling it, so nothing depends on values left over from an earlier
    ''' call.
    ''' </summary>
    Private oDePara As oCST_DEPARA
    ''' <summary>
    ''' After Form_Load this holds the last fixed type code added: 11 by default, 500 to 502 for
    ''' some customers, and 7 for CST0120. Codes above it belong to the entries read from
    ''' oCaracHeader, and cmdPlist_Click relies on this boundary.
    ''' </summary>
    Private iCtlCarac As Short
    ''' <summary>
    ''' fInclusao chooses Inclui or Edita in SALVA and decides whether key prefixes are added. fLoad
    ''' is True only while sLimpaTela clears the fields, so the Change and Click handlers ignore
    ''' those updates.
    ''' </summary>
    Private fInclusao, fLoad As Boolean

    ''' <summary>
    ''' Filled in InitializeComponents. Index 0 configures the lookup for the main Humanus code and
    ''' index 1 the lookup for the centre field, as cmdPlist_Click and PL1_Change show.
    ''' </summary>
    Public cmdPList As VB6ControlArray(Of VB6CommandButton)

    ''' <summary>
    ''' Holds one text box, built in InitializeComponents. Element 0 holds the Humanus code for
    ''' every type.
    ''' </summary>
    Public txtCodHumanus As VB6ControlArray(Of VB6TextBox)

    ''' <summary>
    ''' Changing the type presses toolbar button 7 unless fLoad is set.
    ''' </summary>
    Private Sub cmbTipoDePara_Click() Handles cmbTipoDePara.Click
        If Not fLoad Then
            CRTBAR1.CR_ClicaBotao(7)
        End If
    End Sub

    ''' <summary>
    ''' Configures PL1 for the field given by Index and then calls PL1.Ativa. PL1_Change later
    ''' receives Indice and copies Retorno1 and Retorno2 into the fields that match it. The
    ''' hourglass set here is reset in PL1_Change or PL1_TrapError, not in this method.
    ''' </summary>
    Private Sub cmdPlist_Click(ByRef Index As Short)

        Dim sCpoDen As String = ""

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        ' The database class and connection are copied into PL1 on every call, before the branch
        ' chooses the table.
        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao

        PL1.Indice = Index

        ' Index 0 builds the lookup for the Humanus code of the selected type. Index 1 builds the
        ' lookup for the centre code used by the composite types 501 to 503.
        Select Case Index
            Case 0

                ' ItemData is read at ListIndex, so a combo item must be selected. Form_Load
                ' guarantees this by setting ListIndex to 0.
                Dim iCodTipDePara As Integer = cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex)

                ' The checks run in a fixed order: the fixed codes 1 to 11 first, then codes above
                ' iCtlCarac (entries read from oCaracHeader), and only after that the customer
                ' branches for 500 and up. With the default iCtlCarac of 11, code 12 takes the
                ' generic branch.
                If iCodTipDePara = 1 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "Tipo de Dependente"
                    PL1.Campo1 = "tdpTipoDepend"
                    PL1.Campo2 = "tdpDescTpDepend"
                    PL1.Sql = "TIPO_DEPEND"
                    PL1.SqlOrdCod = " ORDER BY tdpTipoDepend ASC"
                    PL1.SqlOrdAlfa = " ORDER BY tdpDescTpDepend ASC"

                ElseIf iCodTipDePara = 2 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "Tipo de Pessoa"
                    PL1.Campo1 = "tppCodTipoPessoa"
                    PL1.Campo2 = "tppDenominacao"
                    PL1.Sql = "TIPO_PESSOA"
                    PL1.SqlOrdCod = " ORDER BY tppCodTipoPessoa ASC"
                    PL1.SqlOrdAlfa = " ORDER BY tppDenominacao ASC"

                ElseIf iCodTipDePara = 3 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "Tipo de Afastamento"
                    PL1.Campo1 = "tafTipoAfastamento"
                    PL1.Campo2 = "tafDenominacao"
                    PL1.Sql = "TIPO_AFASTAMENTO"
                    PL1.SqlOrdCod = " ORDER BY tafTipoAfastamento ASC"
                    PL1.SqlOrdAlfa = " ORDER BY tafDenominacao ASC"

                ElseIf iCodTipDePara = 4 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "Tipo de Espécie de Pagamento"
                    PL1.Campo1 = "CodEspecie"
                    PL1.Campo2 = "Denominacao"
                    ' The company filter here is the literal code 000, not the current company.
                    PL1.Sql = "FIN_ESPECIE_PAGTO WHERE CodEmpresa = '" & "000'"
                    PL1.SqlOrdCod = " ORDER BY CodEspecie ASC"
                    PL1.SqlOrdAlfa = " ORDER BY Denominacao ASC"

                ElseIf iCodTipDePara = 5 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "Banco de Pagamento"
                    PL1.Campo1 = "bcoCodBancoAgencia"
                    PL1.Campo2 = "bcoNomeBanco"
                    PL1.Sql = "BANCO_AGENCIA"
                    PL1.SqlOrdCod = " ORDER BY bcoCodBancoAgencia ASC"
                    PL1.SqlOrdAlfa = " ORDER BY bcoNomeBanco ASC"

                ElseIf iCodTipDePara = 6 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "Sindicato"
                    PL1.Campo1 = "sinCodSindicato"
                    PL1.Campo2 = "sinNomeSindicato"
                    PL1.Sql = "SINDICATO"
                    PL1.SqlOrdCod = " ORDER BY sinCodSindicato ASC"
                    PL1.SqlOrdAlfa = " ORDER BY sinNomeSindicato ASC"

                ElseIf iCodTipDePara = 7 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "Empresa"
                    PL1.Campo1 = "empCodEmpresa"
                    PL1.Campo2 = "empRazaoSocial"
                    PL1.Sql = "EMPRESA"
                    PL1.SqlOrdCod = " ORDER BY empCodEmpresa ASC"
                    PL1.SqlOrdAlfa = " ORDER BY empRazaoSocial ASC"

                ElseIf iCodTipDePara = 8 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "Tipo Plano"
                    PL1.Campo1 = "tplCodPlanoContas"
                    PL1.Campo2 = "tplDenominacao"
                    PL1.Sql = "TIPO_PLANO"
                    PL1.SqlOrdCod = " ORDER BY tplCodPlanoContas ASC"
                    PL1.SqlOrdAlfa = " ORDER BY tplDenominacao ASC"

                ElseIf iCodTipDePara = 9 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "FILIAL"
                    PL1.Campo1 = "filNroFilial"
                    PL1.Campo2 = "filNomeFilial"
                    ' Branches are filtered by HSIS.CodEmpresa, the same value SALVA puts before
                    ' the code when it inserts a type-9 record.
                    PL1.Sql = "FILIAL WHERE filCodEmpresa = '" & HSIS.CodEmpresa & "'"
                    PL1.SqlOrdCod = " ORDER BY filNroFilial ASC"
                    PL1.SqlOrdAlfa = " ORDER BY filNomeFilial ASC"

                ElseIf iCodTipDePara = 10 Then

                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "CENTRO_CUSTO"
                    PL1.Campo1 = "ccuCodCentroCusto"
                    PL1.Campo2 = "ccuDenominacao"
                    ' Filtered by CR77Lib.P_EmpCCusto, the same company value SALVA uses as a
                    ' prefix for type-10 codes when it is not 000.
                    PL1.Sql = "CENTRO_CUSTO WHERE ccuCodEmpresa = '" & CR77Lib.P_EmpCCusto & "'"
                    PL1.SqlOrdCod = " ORDER BY ccuCodCentroCusto ASC"
                    PL1.SqlOrdAlfa = " ORDER BY ccuDenominacao ASC"
                ElseIf iCodTipDePara = 11 Then
                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    PL1.Titulo = "CENTRO_RESULTADO"
                    PL1.Campo1 = "crsCodCentroResultado"
                    PL1.Campo2 = "crsDenominacao"
                    PL1.Sql = "CENTRO_RESULTADO WHERE crsCodEmpresa = '" & CR77Lib.P_EmpCCusto & "'"
                    PL1.SqlOrdCod = " ORDER BY crsCodCentroResultado ASC"
                    PL1.SqlOrdAlfa = " ORDER BY crsDenominacao ASC"
                ElseIf iCodTipDePara > iCtlCarac Then

                    ' For types read from oCaracHeader, the table comes from the combo text before
                    ' " - " and the key and name columns are always cadCodDetAssunto and
                    ' cadDenominacao.
                    PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                    ' Mid starts at the position of " - ", so the title keeps the dash. For
                    ' example, "ABC" padded to 17 characters, then " - Foo", gives " - Foo", and
                    ' Trim turns that into "- Foo".
                    PL1.Titulo = Trim(VB.Mid(cmbTipoDePara.Text, InStr(1, cmbTipoDePara.Text, " - "), Len(cmbTipoDePara.Text)))
                    PL1.Campo1 = "cadCodDetAssunto"
                    PL1.Campo2 = "cadDenominacao"
                    ' Mid takes everything before " - ", which is the table name padded to 17
                    ' characters, and Trim removes the padding. For example, "TIPO_DEPEND      -
                    ' Tipo de Dependente" gives "TIPO_DEPEND".
                    PL1.Sql = Trim(VB.Mid(cmbTipoDePara.Text, 1, InStr(1, cmbTipoDePara.Text, " - ") - 1))
                    PL1.SqlOrdCod = " ORDER BY cadCodDetAssunto ASC"
                    PL1.SqlOrdAlfa = " ORDER BY cadDenominacao ASC"
                Else
                    ' Reached only for codes from 12 up to iCtlCarac, which are the 500-range
                    ' entries added per customer in Form_Load. The same code 500 means a different
                    ' table for each customer. If no case or inner If matches, nothing is set
                    ' before Ativa.
                    Select Case HSIS.CustomID
                        Case "CST0003"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "Conta Contábil"
                                PL1.Campo1 = "ccoCodContabilExportado"
                                PL1.Campo2 = "cstDenominacao"
                                PL1.Campo3 = "ccoCodPlanoContas"
                                PL1.TituloCol1 = "Conta Contábil"
                                PL1.TituloCol2 = "Denominação"
                                PL1.TituloCol3 = "Plano de Contas"
                                ' For CST0003, accounts are joined to CONTA_ESTRUTURA on company,
                                ' chart and master account, so the second column can show the
                                ' structure's description.
                                sCpoDen = "CONTA_CONTABIL,CONTA_ESTRUTURA WHERE ccoCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "'"
                                sCpoDen = sCpoDen & " AND cstCodEmpresa = ccoCodEmpresa"
                                sCpoDen = sCpoDen & " AND cstCodPlanoContas = ccoCodPlanoContas"
                                sCpoDen = sCpoDen & " AND cstCodContaEstrutMestra = ccoCodContaEstrutMestra"
                                PL1.Sql = sCpoDen
                                PL1.SqlOrdCod = " ORDER BY ccoCodPlanoContas,ccoCodContaEstrutDetalhe,ccoCaracFuncCodMaoObra ASC"
                                PL1.SqlOrdAlfa = " ORDER BY ccoCodPlanoContas,ccoCodContaEstrutDetalhe,ccoCaracFuncCodMaoObra ASC"
                            End If
                            ' 501 and 502 look up the company part of the composite key. The
                            ' centre part comes from the Index 1 lookup.
                            If iCodTipDePara = 501 Or iCodTipDePara = 502 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "Empresa"
                                PL1.Campo1 = "empCodEmpresa"
                                PL1.Campo2 = "empRazaoSocial"
                                PL1.Sql = "EMPRESA"
                                PL1.SqlOrdCod = " ORDER BY empCodEmpresa ASC"
                                PL1.SqlOrdAlfa = " ORDER BY empRazaoSocial ASC"
                            End If
                        Case "CST0133"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "Conta Contábil"
                                PL1.Campo1 = "ccoCodContabilExportado"
                                PL1.Campo2 = "ccoCaracFuncCodMaoObra"
                                PL1.Campo3 = "ccoCodPlanoContas"
                                PL1.TituloCol1 = "Conta Contábil"
                                PL1.TituloCol2 = "Mão de Obra"
                                PL1.TituloCol3 = "Plano de Contas"
                                PL1.Sql = "CONTA_CONTABIL WHERE ccoCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "'"
                                PL1.SqlOrdCod = " ORDER BY ccoCodPlanoContas,ccoCodContaEstrutDetalhe,ccoCaracFuncCodMaoObra ASC"
                                PL1.SqlOrdAlfa = " ORDER BY ccoCodPlanoContas,ccoCodContaEstrutDetalhe,ccoCaracFuncCodMaoObra ASC"
                            End If
                            If iCodTipDePara = 501 Or iCodTipDePara = 502 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "Empresa"
                                PL1.Campo1 = "empCodEmpresa"
                                PL1.Campo2 = "empRazaoSocial"
                                PL1.Sql = "EMPRESA"
                                PL1.SqlOrdCod = " ORDER BY empCodEmpresa ASC"
                                PL1.SqlOrdAlfa = " ORDER BY empRazaoSocial ASC"
                            End If
                        Case "CST0219"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "Conta Contábil"
                                PL1.Campo1 = "ccoCodContaEstrutDetalhe"
                                PL1.Campo2 = "ccoCaracFuncCodMaoObra"
                                PL1.Campo3 = "ccoCodPlanoContas"
                                PL1.TituloCol1 = "Conta Contábil"
                                PL1.TituloCol2 = "Mão de Obra"
                                PL1.TituloCol3 = "Plano de Contas"
                                PL1.Sql = "CONTA_CONTABIL WHERE ccoCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "'"
                                PL1.SqlOrdCod = " ORDER BY ccoCodPlanoContas,ccoCodContaEstrutDetalhe,ccoCaracFuncCodMaoObra ASC"
                                PL1.SqlOrdAlfa = " ORDER BY ccoCodPlanoContas,ccoCodContaEstrutDetalhe,ccoCaracFuncCodMaoObra ASC"
                            End If
                            If iCodTipDePara = 501 Or iCodTipDePara = 502 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "Empresa"
                                PL1.Campo1 = "empCodEmpresa"
                                PL1.Campo2 = "empRazaoSocial"
                                PL1.Sql = "EMPRESA"
                                PL1.SqlOrdCod = " ORDER BY empCodEmpresa ASC"
                                PL1.SqlOrdAlfa = " ORDER BY empRazaoSocial ASC"
                            End If
                        ' Campo1 carries DISTINCT here, so each master account is listed once,
                        ' however many rows share it.
                        Case "CST0083", "CST0091", "CST0126", "CST0137"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "Conta Mestra"
                                PL1.Campo1 = "DISTINCT cstCodContaEstrutMestra"
                                PL1.Campo2 = "cstDenominacao"
                                PL1.Sql = "CONTA_ESTRUTURA WHERE cstCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "'"
                                PL1.SqlOrdCod = " ORDER BY cstCodContaEstrutMestra ASC"
                                PL1.SqlOrdAlfa = " ORDER BY cstDenominacao ASC"
                            End If
                        Case "CST0075", "CST0006"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "Rubricas"
                                PL1.Campo1 = "rubCodigoRubrica"
                                PL1.Campo2 = "rubDenominacao"
                                PL1.Sql = "RUBRICA WHERE rubCodEmpresa = '" & CR77Lib.P_EmpRubrica & "'"
                                PL1.SqlOrdCod = " ORDER BY rubCodigoRubrica ASC"
                                PL1.SqlOrdAlfa = " ORDER BY rubDenominacao ASC"
                            End If
                        Case "CST0004"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "Benefícios"
                                PL1.Campo1 = "bnfCodBeneficio"
                                PL1.Campo2 = "bnfDenominacao"
                                PL1.Sql = "BENEFICIO WHERE bnfCodEmpresa = '" & CR77Lib.P_EmpBenef & "'"
                                PL1.SqlOrdCod = " ORDER BY bnfCodBeneficio ASC"
                                PL1.SqlOrdAlfa = " ORDER BY bnfDenominacao ASC"
                            End If
                        Case "CST0107"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "FICHAFINANC_HEADER"
                                PL1.Campo1 = "DISTINCT fihTipoFolhaSecund"
                                PL1.Campo2 = "tflDenominFolha"
                                PL1.Sql = "FICHAFINANC_HEADER, TIPOFOLHA WHERE fihTipoFolhaSecund = tflCodFolha"
                                PL1.SqlOrdCod = " ORDER BY fihTipoFolhaSecund ASC"
                                PL1.SqlOrdAlfa = " ORDER BY tflDenominFolha ASC"
                            End If
                        Case "CST0138", "CST0152", "CST0188"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "COD_HISTORICO"
                                PL1.Campo1 = "DISTINCT ccoCodHistorico"
                                PL1.Campo2 = "lctDescrHistorico"
                                PL1.TituloCol1 = "Código"
                                PL1.TituloCol2 = "Descrição"
                                ' This join has no company filter, unlike the CST0193 history
                                ' lookup below.
                                sCpoDen = "CONTA_CONTABIL,LCTO_CONTABIL_PROJ_ATIV WHERE"
                                sCpoDen = sCpoDen & " lctCodPlanoContas = ccoCodPlanoContas"
                                sCpoDen = sCpoDen & " AND lctCodContaEstrutMestra = ccoCodContaEstrutMestra"
                                PL1.Sql = sCpoDen
                                PL1.SqlOrdCod = " ORDER BY ccoCodHistorico ASC"
                                PL1.SqlOrdAlfa = " ORDER BY lctDescrHistorico ASC"
                            End If
                        Case "CST0193"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "COD_HISTORICO"
                                PL1.Campo1 = "hisCodHistorico"
                                PL1.Campo2 = "hisDenominacao"
                                PL1.TituloCol1 = "Código"
                                PL1.TituloCol2 = "Descrição"
                                sCpoDen = "HISTORICO_CONTABIL WHERE"
                                sCpoDen = sCpoDen & " hisCodEmpresa = '" & CR77Lib.P_EmpPlnContbl & "'"
                                PL1.Sql = sCpoDen
                                PL1.SqlOrdCod = " ORDER BY hisCodHistorico ASC"
                                PL1.SqlOrdAlfa = " ORDER BY hisDenominacao ASC"
                            End If
                        Case "CST0013"
                            If iCodTipDePara = 500 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "BANCO_AGENCIA"
                                PL1.Campo1 = "bcoCodBanco"
                                PL1.Campo2 = "bcoNomeBanco"
                                PL1.TituloCol1 = "Código"
                                PL1.TituloCol2 = "Descrição"
                                sCpoDen = "BANCO_AGENCIA WHERE"
                                ' The bank code is compared with P_EmpPlnContbl, the same value
                                ' other branches use as a company filter.
                                sCpoDen = sCpoDen & " bcoCodBanco = '" & CR77Lib.P_EmpPlnContbl & "'"
                                PL1.Sql = sCpoDen
                                PL1.SqlOrdCod = " ORDER BY bcoCodBanco ASC"
                                PL1.SqlOrdAlfa = " ORDER BY bcoNomeBanco ASC"
                            End If
                            If iCodTipDePara = 501 Then
                                PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                                PL1.Titulo = "BACEN"
                                PL1.Campo1 = "CodBanco"
                                PL1.Campo2 = "Denominacao"
                                PL1.TituloCol1 = "Código"
                                PL1.TituloCol2 = "Descrição"
                                PL1.Sql = "BANCO"
                                PL1.SqlOrdCod = " ORDER BY CodBanco ASC"
                                PL1.SqlOrdAlfa = " ORDER BY Denominacao ASC"
                            End If
                    End Select
                End If
            ' The centre lookup depends on the selected type: 501 lists result centres, while 502
            ' and 503 list cost centres. This matches Label5's caption set in INCLUI and EDITA and
            ' the description lookups in the grid click handlers.
            Case 1
                Select Case cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex)
                    Case 501
                        PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                        PL1.Titulo = "CENTRO_RESULTADO"
                        PL1.Campo1 = "crsCodCentroResultado"
                        PL1.Campo2 = "crsDenominacao"
                        PL1.Sql = "CENTRO_RESULTADO WHERE crsCodEmpresa = '" & CR77Lib.P_EmpCCusto & "'"
                        PL1.SqlOrdCod = " ORDER BY crsCodCentroResultado ASC"
                        PL1.SqlOrdAlfa = " ORDER BY crsDenominacao ASC"
                    Case 502, 503
                        PL1.Tipo = CRPLst80.crEnumTipoPickList.crEnumTpPickListTable
                        PL1.Titulo = "CENTRO_CUSTO"
                        PL1.Campo1 = "ccuCodCentroCusto"
                        PL1.Campo2 = "ccuDenominacao"
                        PL1.Sql = "CENTRO_CUSTO WHERE ccuCodEmpresa = '" & CR77Lib.P_EmpCCusto & "'"
                        PL1.SqlOrdCod = " ORDER BY ccuCodCentroCusto ASC"
                        PL1.SqlOrdAlfa = " ORDER BY ccuDenominacao ASC"
                End Select
        End Select

        ' Called even when no branch above matched, so PL1 runs with whatever values it already
        ' holds.
        PL1.Ativa()

    End Sub

    ''' <summary>
    ''' Dispatches on the toolbar button's Key. Any runtime error goes to Trata_Erro, and every path
    ''' that does not exit early leaves through SaiSub so the mouse pointer is reset.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal Button As Object) Handles CRTBAR1.Clicado

        Dim iRet As Short

        On Error GoTo Trata_Erro

        Select Case Button.Key
            Case "SAI"
                VB6Methods.Unload6(Me)
                Exit Sub
            Case "INCLUI"
                ' Insert mode opens the detail tab and enables only the main lookup button.
                ' sLimpaTela disables that button again.
                fInclusao = True
                SSTab1.Tab = 1
                SSTab1.TabEnabled(1) = True
                SSTab1.TabCaption(1) = "Inclusão"
                CRTBAR1.CR_SetBarra("222110000")
                cmbTipoDePara.Enabled = False
                cmdPList(0).Enabled = True
                cmdPList(0).SetFocus()
                ' For CST0003 and CST0133, types 501 to 503 need a second code, a centre, so the
                ' fraLotacao frame is shown with a caption that matches the Index 1 lookup.
                If ((HSIS.CustomID = "CST0003" Or HSIS.CustomID = "CST0133") And cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 501) Then
                    fraLotacao.Visible = True
                    Label5.Caption = "Centro Resultado"
                ElseIf ((HSIS.CustomID = "CST0003" Or HSIS.CustomID = "CST0133") And cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 502) Then
                    fraLotacao.Visible = True
                    Label5.Caption = "Centro Custo"
                ElseIf ((HSIS.CustomID = "CST0003" Or HSIS.CustomID = "CST0133") And cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 503) Then
                    fraLotacao.Visible = True
                    Label5.Caption = "Centro Custo"
                Else
                    fraLotacao.Visible = False
                End If

            ' Nothing is deleted unless the user confirms. Answering No presses button 7 and
            ' leaves the handler.
            Case "EXCLUI"
                If VB6Methods.MsgBox6("Deseja realmente excluir este registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Atenção") = MsgBoxResult.No Then
                    CRTBAR1.CR_ClicaBotao(7)
                    Exit Sub
                End If
                ' The record to delete is identified by TipoDePara and CodHumanus only. TipoDePara
                ' is derived from the combo text the same way as in sMontaGrid.
                With oDePara
                    .TipoDePara = Trim(VB.Mid(cmbTipoDePara.Text, 1, InStr(1, cmbTipoDePara.Text, " - ") - 1))
                    .CodHumanus = txtCodHumanus(0).Text
                    ' For these types the key is rebuilt as code, ";" and centre, the same way SALVA
                    ' stores it.
                    If (HSIS.CustomID = "CST0003" Or HSIS.CustomID = "CST0133") And (Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 501 Or Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 502 Or Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 503) Then
                        .CodHumanus = txtCodHumanus(0).Text & ";" & txtCodCCustoHumanus.Text
                    End If
                    ' TotalSet is cleared so the object works on the single record identified by
                    ' the key just set.
                    .TotalSet = False
                    .Exclui()
                    ' No message is shown here when Retorno is not 0.
                    If .Retorno = 0 Then
                        CRTBAR1.CR_ClicaBotao(7)
                    End If
                End With
            ' Unlike INCLUI, edit mode does not enable cmdPList(0), so the Humanus key loaded from
            ' the grid keeps its value.
            Case "EDITA"
                fInclusao = False
                SSTab1.Tab = 1
                SSTab1.TabCaption(1) = "Edição"
                SSTab1.TabEnabled(1) = True
                CRTBAR1.CR_SetBarra("221210000")
                cmbTipoDePara.Enabled = False
                If ((HSIS.CustomID = "CST0003" Or HSIS.CustomID = "CST0133") And cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 501) Then
                    fraLotacao.Visible = True
                    Label5.Caption = "Centro Resultado"
                ElseIf ((HSIS.CustomID = "CST0003" Or HSIS.CustomID = "CST0133") And cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 502) Then
                    fraLotacao.Visible = True
                    Label5.Caption = "Centro Custo"
                ElseIf ((HSIS.CustomID = "CST0003" Or HSIS.CustomID = "CST0133") And cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 503) Then
                    fraLotacao.Visible = True
                    Label5.Caption = "Centro Custo"
                Else
                    fraLotacao.Visible = False
                End If

            ' Validates the fields, builds the stored key, then inserts or updates according to
            ' fInclusao.
            Case "SALVA"

                ' Both required fields show message 13. Focus moves to the first empty field: the
                ' Humanus code is checked before the destination code.
                If Trim(txtCodHumanus(0).Text) = "" Then
                    iRet = CR77Lib.oErr.CR_Msg(13, vbCritical, "Crítica")
                    txtCodHumanus(0).SetFocus()
                ElseIf Trim(txtCodDestino.Text) = "" Then
                    iRet = CR77Lib.oErr.CR_Msg(13, vbCritical, "Crítica")
                    txtCodDestino.SetFocus()
                Else
                    With oDePara

                        ' The type name is taken from the part of the combo text before " - ", as
                        ' in the other handlers.
                        .TipoDePara = Trim(VB.Mid(cmbTipoDePara.Text, 1, InStr(1, cmbTipoDePara.Text, " - ") - 1))
                        .CodHumanus = txtCodHumanus(0).Text

                        ' The key is built in steps, and each later match overwrites the earlier
                        ' value, so the checks below take precedence over the plain code set
                        ' above. On edit the code comes from the grid with its prefix already
                        ' stored, so the prefixes are added only on insert.
                        If cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 8 And fInclusao Then
                            .CodHumanus = CR77Lib.P_EmpPlnContbl & ";" & txtCodHumanus(0).Text
                        End If

                        ' Type 9, on insert: the code is prefixed with the current company. For
                        ' example, company 001 and code 5 give "001;5".
                        If cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 9 And fInclusao Then
                            .CodHumanus = HSIS.CodEmpresa & ";" & txtCodHumanus(0).Text
                        End If

                        ' For the listed customers, type 500 is prefixed with the company on
                        ' insert only. For CST0003 and CST0133, types 501 to 503 are rebuilt on
                        ' both insert and edit as "code;centre".
                        Select Case HSIS.CustomID
                            Case "CST0060", "CST0095", "CST0104", "CST0108", "CST0114", "CST0124"
                                If cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 500 And fInclusao Then
                                    .CodHumanus = HSIS.CodEmpresa & ";" & txtCodHumanus(0).Text
                                End If
                            Case "CST0003", "CST0133"
                                If cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 501 Or cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 502 Or cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 503 Then
                                    ' The centre is required for the composite types. When it is
                                    ' empty, GoTo SaiSub leaves the handler before anything is
                                    ' saved.
                                    If Trim(txtCodCCustoHumanus.Text) = "" Then
                                        iRet = CR77Lib.oErr.CR_Msg(13, vbCritical, "Crítica")
                                        txtCodCCustoHumanus.SetFocus()
                                        GoTo SaiSub
                                    Else
                                        .CodHumanus = txtCodHumanus(0).Text & ";" & txtCodCCustoHumanus.Text
                                    End If
                                End If
                        End Select

                        ' Type 10, on insert: the bare code is used when P_EmpCCusto is "000".
                        ' Otherwise the code becomes "P_EmpCCusto;code", for example "002;15".
                        If cmbTipoDePara.ItemData(cmbTipoDePara.ListIndex) = 10 And fInclusao Then
                            .CodHumanus = txtCodHumanus(0).Text
                            If CR77Lib.P_EmpCCusto <> "000" Then
                                .CodHumanus = CR77Lib.P_EmpCCusto & ";" & txtCodHumanus(0).Text
                            End If
                        End If

                        ' The descriptions and the destination code are copied as typed. Only
                        ' CodHumanus is reshaped above.
                        .DenHumanus = txtDenHumanus.Text
                        .CodDestino = txtCodDestino.Text
                        .DenDestino = txtDenDestino.Text
                        ' TotalSet is cleared before Inclui or Edita so they act on the single
                        ' record given by the key.
                        .TotalSet = False

                        ' fInclusao is set True only by INCLUI. EDITA and CANCELA set it False.
                        If fInclusao Then
                            .Inclui()
                        Else
                            .Edita()
                        End If

                        ' Only return codes 15 and 45 show a message, using the same number. Code
                        ' 0 presses button 7, and any other code is silently ignored.
                        Select Case .Retorno
                            Case 0
                                CRTBAR1.CR_ClicaBotao(7)
                            Case 15
                                iRet = CR77Lib.oErr.CR_Msg(15, vbCritical, "Crítica")
                            Case 45
                                iRet = CR77Lib.oErr.CR_Msg(45, vbCritical, "Crítica")
                        End Select
                    End With
                End If
            ' Cancel clears the fields, reloads the grid for the current type, closes the detail
            ' tab and leaves insert mode.
            Case "CANCELA"
                sLimpaTela()
                sMontaGrid(msfDados)
                SSTab1.Tab = 0
                SSTab1.TabCaption(1) = "..."
                SSTab1.TabEnabled(1) = False
                fInclusao = False
                CRTBAR1.CR_SetBarra("122220000")

            ' No action is taken for this key.
            Case "IMPRIME"

        End Select

' Shared exit: error recovery jumps here and failed validation in SALVA also ends here, so the
' pointer is reset on every path that reaches it.
SaiSub:
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
Trata_Erro:

        ' Erl supplies the line number reported together with the button key.
        iRet = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "CRTBAR1_Clicado - Botão: " & Button.Key & " - Linha: " & Erl, 0)
        ' If the user chooses Ignore, execution resumes at the statement after the one that
        ' failed. Any other answer ends the handler through SaiSub.
        If iRet = vbIgnore Then Resume Next
        Resume SaiSub

    End Sub

    ''' <summary>
    ''' Builds the two data objects, fills and selects the type combo, and loads the grid. These
    ''' steps must run in this order because sMontaGrid reads the combo selection and uses oDePara.
    ''' </summary>
    Private Sub Form_Load() Handles MyBase.Load
        Call CR77Lib.setaHelpContextID(Me)
        Dim iRet As Short
        Dim iAux As Short

        ' Errors anywhere in the load are reported with their line number. Execution then resumes
        ' or goes to SaiSub, which still sets the toolbar.
        On Error GoTo TrataErro
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        Me.Icon = FMDI.Icon

        Me.Top = 120
        Me.Left = 120

        Me.Caption = (Me.Caption)

        ' The detail tab starts closed and disabled. INCLUI and EDITA open it, and CANCELA closes
        ' it again.
        SSTab1.Tab = 0
        SSTab1.TabCaption(1) = "..."
        SSTab1.TabEnabled(1) = False

        ' oDePara gets the same connection and class as PL1 receives in cmdPlist_Click.
        oDePara = New oCST_DEPARA
        With oDePara
            .BDConexao = HSIS.BDConexao
            .BDClasse = HSIS.BDClasse
        End With

        oCaracHeader = New oCaracHeader
        With oCaracHeader
            .BD = HSIS.BDConexao
            .TipoBanco = HSIS.BDClasse
            ' MontaSet opens the data for oCaracHeader. The loop below reads it until Retorno is
            ' no longer 0.
            .MontaSet()
            ' iRet is reused here as the padding width. Each table name is padded or cut to 17
            ' characters, so " - " always begins at position 18 and the handlers can cut the name
            ' off the front of the text.
            iRet = 17
            ' Each fixed entry's type code goes into ItemData. The handlers branch on these codes
            ' rather than on the combo position.
            iCtlCarac = 1
            cmbTipoDePara.AddItem(VB.Left("TIPO_DEPEND" & Space(iRet), iRet) & " - Tipo de Dependente", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 2
            cmbTipoDePara.AddItem(VB.Left("TIPO_PESSOA" & Space(iRet), iRet) & " - Tipo de Pessoa", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 3
            cmbTipoDePara.AddItem(VB.Left("TIPO_AFASTAMENTO" & Space(iRet), iRet) & " - Tipo de Afastamento", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 4
            cmbTipoDePara.AddItem(VB.Left("FIN_ESPECIE_PAGTO" & Space(iRet), iRet) & " - Tipo de Espécie de Pagamento", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 5
            cmbTipoDePara.AddItem(VB.Left("BANCO_AGENCIA" & Space(iRet), iRet) & " - Banco de Pagamento", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 6
            cmbTipoDePara.AddItem(VB.Left("SINDICATO" & Space(iRet), iRet) & " - Sindicato", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 7
            cmbTipoDePara.AddItem(VB.Left("EMPRESA" & Space(iRet), iRet) & " - Empresa", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 8
            cmbTipoDePara.AddItem(VB.Left("TIPO_PLANO" & Space(iRet), iRet) & " - Tipo Plano", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 9
            cmbTipoDePara.AddItem(VB.Left("FILIAL" & Space(iRet), iRet) & " - Filial", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 10
            cmbTipoDePara.AddItem(VB.Left("CENTRO_CUSTO" & Space(iRet), iRet) & " - Centro de Custo", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            iCtlCarac = 11
            cmbTipoDePara.AddItem(VB.Left("CENTRO_RESULTADO" & Space(iRet), iRet) & " - Centro de Resultado", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac

            ' Customer-specific entries take codes from 500 up. iCtlCarac ends at the highest code
            ' added, which sets where the oCaracHeader entries start.
            Select Case HSIS.CustomID
                Case "CST0083", "CST0091", "CST0126", "CST0137", "CST0214"
                    iCtlCarac = 500
                    cmbTipoDePara.AddItem(VB.Left("CONTA_ESTRUTURA" & Space(iRet), iRet) & " - Conta Mestra", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                Case "CST0075", "CST0006"
                    iCtlCarac = 500
                    cmbTipoDePara.AddItem(VB.Left("RUBRICA" & Space(iRet), iRet) & " - Rubricas", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                Case "CST0004"
                    iCtlCarac = 500
                    cmbTipoDePara.AddItem(VB.Left("BENEFICIO" & Space(iRet), iRet) & " - Benefícios", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                ' These customers get three entries. 501 and 502 are the composite "code;centre"
                ' types handled in SALVA and in the grid click handlers.
                Case "CST0003", "CST0133", "CST0219"
                    iCtlCarac = 500
                    cmbTipoDePara.AddItem(VB.Left("CONTA_CONTABIL" & Space(iRet), iRet) & " - Conta Contábil", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                    iCtlCarac = 501
                    cmbTipoDePara.AddItem(VB.Left("EMPRESA_CCUSTO" & Space(iRet), iRet) & " - Empresa x Centro de Resultado", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                    iCtlCarac = 502
                    cmbTipoDePara.AddItem(VB.Left("EMPRESA_CTRCUSTO" & Space(iRet), iRet) & " - Empresa x Centro de Custo", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                Case "CST0095"
                    iCtlCarac = 500
                    cmbTipoDePara.AddItem(VB.Left("CES_CARGO" & Space(iRet), iRet) & " - Cargo", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                Case "CST0107"
                    iCtlCarac = 500
                    cmbTipoDePara.AddItem(VB.Left("FICHAFINANC_HEADER" & Space(iRet), iRet) & " - Folha", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                Case "CST0013"
                    iCtlCarac = 500
                    cmbTipoDePara.AddItem(VB.Left("FICHAFINANC_HEADER" & Space(iRet), iRet) & " - Folha", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                    iCtlCarac = 501
                    cmbTipoDePara.AddItem(VB.Left("BACEN" & Space(iRet), iRet) & " - Código BACEN", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
                Case "CST0138", "CST0152", "CST0188", "CST0193"
                    iCtlCarac = 500
                    cmbTipoDePara.AddItem(VB.Left("CODHISTORICO" & Space(iRet), iRet) & " - Código do Histórico Iniflex", -1)
                    cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
            End Select

            ' Entries read from oCaracHeader are numbered from iCtlCarac + 1. For example, with no
            ' customer entries they start at 12, and for CST0013 they start at 502.
            iAux = iCtlCarac + 1

            ' Each pass adds one entry as the subject code padded to 17 characters, then " - " and
            ' the description, and then moves to the next row.
            Do While .Retorno = 0

                cmbTipoDePara.AddItem(VB.Left(.CodAssunto & Space(iRet), iRet) & " - " & .Denominacao, -1)
                cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iAux

                .LeProximo()

                iAux = iAux + 1

            Loop

        End With

        ' oCaracHeader is released once the combo is filled.
        oCaracHeader = Nothing

        ' For CST0120 the whole list is replaced by the single Empresa entry, and iCtlCarac is set
        ' to 7. iRet still holds 17, so the padding stays the same.
        If HSIS.CustomID = "CST0120" Then
            cmbTipoDePara.Clear()
            iCtlCarac = 7
            cmbTipoDePara.AddItem(VB.Left("EMPRESA" & Space(iRet), iRet) & " - Empresa", -1)
            cmbTipoDePara.ItemData(cmbTipoDePara.NewIndex) = iCtlCarac
        End If

        ' Every handler indexes ItemData with ListIndex, so an item must be selected before
        ' sMontaGrid runs.
        cmbTipoDePara.ListIndex = 0

        ' For CST0004 the Benefícios entry, code 500, is selected instead of the first entry. If
        ' it is absent, the first entry stays selected.
        Select Case HSIS.CustomID
            Case "CST0004"
                For iAux = 0 To cmbTipoDePara.ListCount - 1
                    If cmbTipoDePara.ItemData(iAux) = 500 Then
                        cmbTipoDePara.ListIndex = iAux
                        Exit For
                    End If
                Next
        End Select

        ' The grid is filled for whichever type ended up selected above.
        sMontaGrid(msfDados)

SaiSub:
        ' Reached both after a normal load and after error recovery, so the toolbar and pointer
        ' are always set.
        CRTBAR1.CR_SetBarra("122220000")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
TrataErro:

        ' iAux is reused to hold the user's answer to the error dialog.
        iAux = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Form_Load - Linha: " & CStr(Erl), 0)
        If iAux = vbIgnore Then Resume Next
        Resume SaiSub
    End Sub

    ''' <summary>
    ''' Only oDePara is released here. On Error Resume Next lets the unload continue even if
    ''' releasing it fails.
    ''' </summary>
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        On Error Resume Next
        oDePara = Nothing
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' Loads the record for the clicked row into the detail fields. Row 0 is the header and is
    ''' ignored. Column 0 holds the stored Humanus key, which is passed back to oDePara to fetch the
    ''' full record.
    ''' </summary>
    Private Sub msfDados_Click() Handles msfDados.Click

        Dim sGrid As String = ""

        With msfDados
            If .Row <> 0 Then
                .Col = 0
                sGrid = .Text
                ' A blank key means a filler row past the last record, and it presses button 7
                ' instead.
                If Trim(sGrid) = "" Then
                    CRTBAR1.CR_ClicaBotao(7)
                Else
                    With oDePara
                        .TipoDePara = Trim(VB.Mid(cmbTipoDePara.Text, 1, InStr(1, cmbTipoDePara.Text, " - ") - 1))
                        .CodHumanus = sGrid
                        ' TotalSet False with CodHumanus set makes MontaSet work on that one key.
                        ' sMontaGrid sets TotalSet True to list all records.
                        .TotalSet = False
                        .MontaSet()
                        ' Clearing runs after MontaSet but before the fields are filled, so the
                        ' old values are gone even if the record is not found. fLoad keeps the
                        ' Change handlers from reacting to the clearing.
                        sLimpaTela()
                        If .Retorno = 0 Then
                            Me.txtCodHumanus(0).Text = .CodHumanus

                            ' For the composite types the stored key is split back into its two
                            ' parts.
                            Select Case HSIS.CustomID
                                Case "CST0003", "CST0133"
                                    If Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 501 Then
                                        ' The split assumes a three-character first part followed
                                        ' by the separator. For example, "001;4500" gives "001"
                                        ' here and "4500" as the centre (length 8 minus 4 leaves 4
                                        ' characters).
                                        Me.txtCodHumanus(0).Text = VB.Left(.CodHumanus, 3)
                                        Me.txtCodCCustoHumanus.Text = VB.Right(.CodHumanus, Len(.CodHumanus) - 4)
                                        ' Type 501 gets its description from the result-centre
                                        ' lookup. Types 502 and 503 use the cost-centre lookup, in
                                        ' both cases for company P_EmpCCusto.
                                        Me.txtDenCCustoHumanus.Text = CR77Lib.oModObj.CR_f77GetNomeCResultado(CR77Lib.P_EmpCCusto, Me.txtCodCCustoHumanus.Text)
                                    End If
                                    If Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 502 Then
                                        Me.txtCodHumanus(0).Text = VB.Left(.CodHumanus, 3)
                                        Me.txtCodCCustoHumanus.Text = VB.Right(.CodHumanus, Len(.CodHumanus) - 4)
                                        Me.txtDenCCustoHumanus.Text = CR77Lib.oModObj.CR_fGetNomeCCusto(CR77Lib.P_EmpCCusto, Me.txtCodCCustoHumanus.Text)
                                    End If
                                    If Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 503 Then
                                        Me.txtCodHumanus(0).Text = VB.Left(.CodHumanus, 3)
                                        Me.txtCodCCustoHumanus.Text = VB.Right(.CodHumanus, Len(.CodHumanus) - 4)
                                        Me.txtDenCCustoHumanus.Text = CR77Lib.oModObj.CR_fGetNomeCCusto(CR77Lib.P_EmpCCusto, Me.txtCodCCustoHumanus.Text)
                                    End If
                            End Select

                            Me.txtDenHumanus.Text = .DenHumanus
                            Me.txtCodDestino.Text = .CodDestino
                            Me.txtDenDestino.Text = .DenDestino
                        End If
                    End With
                    ' After filling the fields the whole row is selected, from column 0 to the
                    ' last column.
                    .Col = 0
                    CRTBAR1.CR_SetBarra("211210000")
                    .ColSel = .Cols - 1
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Loads the row the same way as msfDados_Click. The difference comes at the end, where it
    ''' presses toolbar button 4 instead of setting the bar string.
    ''' </summary>
    Private Sub msfDados_DblClick() Handles msfDados.DblClick

        Dim sGrid As String = ""

        With msfDados
            If .Row <> 0 Then
                .Col = 0
                sGrid = .Text
                If Trim(sGrid) = "" Then
                    CRTBAR1.CR_ClicaBotao(7)
                Else
                    With oDePara
                        .TipoDePara = Trim(VB.Mid(cmbTipoDePara.Text, 1, InStr(1, cmbTipoDePara.Text, " - ") - 1))
                        .CodHumanus = sGrid
                        .TotalSet = False
                        .MontaSet()
                        sLimpaTela()
                        If .Retorno = 0 Then
                            Me.txtCodHumanus(0).Text = .CodHumanus

                            Select Case HSIS.CustomID
                                Case "CST0003", "CST0133"
                                    If Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 501 Then
                                        Me.txtCodHumanus(0).Text = VB.Left(.CodHumanus, 3)
                                        Me.txtCodCCustoHumanus.Text = VB.Right(.CodHumanus, Len(.CodHumanus) - 4)
                                        Me.txtDenCCustoHumanus.Text = CR77Lib.oModObj.CR_f77GetNomeCResultado(CR77Lib.P_EmpCCusto, Me.txtCodCCustoHumanus.Text)
                                    End If
                                    If Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 502 Then
                                        Me.txtCodHumanus(0).Text = VB.Left(.CodHumanus, 3)
                                        Me.txtCodCCustoHumanus.Text = VB.Right(.CodHumanus, Len(.CodHumanus) - 4)
                                        Me.txtDenCCustoHumanus.Text = CR77Lib.oModObj.CR_fGetNomeCCusto(CR77Lib.P_EmpCCusto, Me.txtCodCCustoHumanus.Text)
                                    End If
                                    If Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 503 Then
                                        Me.txtCodHumanus(0).Text = VB.Left(.CodHumanus, 3)
                                        Me.txtCodCCustoHumanus.Text = VB.Right(.CodHumanus, Len(.CodHumanus) - 4)
                                        Me.txtDenCCustoHumanus.Text = CR77Lib.oModObj.CR_fGetNomeCCusto(CR77Lib.P_EmpCCusto, Me.txtCodCCustoHumanus.Text)
                                    End If
                            End Select

                            Me.txtDenHumanus.Text = .DenHumanus
                            Me.txtCodDestino.Text = .CodDestino
                            Me.txtDenDestino.Text = .DenDestino
                        End If
                    End With
                    .Col = 0
                    ' Toolbar button 4 is pressed after the record is loaded.
                    CRTBAR1.CR_ClicaBotao(4)
                    .ColSel = .Cols - 1
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Receives the result of a lookup configured in cmdPlist_Click. Indice is the same value
    ''' assigned to PL1.Indice there.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change

        ' When Status is False nothing is copied, and only the pointer set in cmdPlist_Click is
        ' reset.
        If Status = False Then
            Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        End If

        ' Indice 0 fills the Humanus code and description. Indice 1 fills the centre code and
        ' description for types 501 to 503.
        Select Case Indice
            Case 0
                txtCodHumanus(Indice).Text = PL1.Retorno1
                txtDenHumanus.Text = PL1.Retorno2
            Case 1
                txtCodCCustoHumanus.Text = PL1.Retorno1
                txtDenCCustoHumanus.Text = PL1.Retorno2
        End Select

        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

    End Sub

    ''' <summary>
    ''' Lookup errors are passed to CR_TrataErros, and the pointer left as an hourglass by
    ''' cmdPlist_Click is reset.
    ''' </summary>
    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        ' 16 is the numeric value of vbCritical, the style the other handlers use.
        CR77Lib.oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' Edits to the destination or description fields call CR_SetBotao(6, 1), except while
    ''' sLimpaTela is clearing them.
    ''' </summary>
    Private Sub txtCodDestino_Change() Handles txtCodDestino.Change
        If Not fLoad Then
            CRTBAR1.CR_SetBotao(6, 1)
        End If
    End Sub

    Private Sub txtDenDestino_Change() Handles txtDenDestino.Change
        If Not fLoad Then
            CRTBAR1.CR_SetBotao(6, 1)
        End If
    End Sub

    Private Sub txtDenHumanus_Change() Handles txtDenHumanus.Change
        If Not fLoad Then
            CRTBAR1.CR_SetBotao(6, 1)
        End If
    End Sub

    ''' <summary>
    ''' Resets the detail fields and controls to their idle state. fLoad is held True during the
    ''' clearing so the Change handlers do not react.
    ''' </summary>
    Private Sub sLimpaTela()

        On Error GoTo TrataErro

        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
        ' fLoad must be set before any text changes. Otherwise each cleared field would fire its
        ' Change handler.
        fLoad = True

        ' Re-enables the type combo, which INCLUI and EDITA disable, and disables the main lookup
        ' button that INCLUI enables.
        cmbTipoDePara.Enabled = True
        txtCodHumanus(0).Text = ""
        cmdPList(0).Enabled = False
        txtDenHumanus.Text = ""
        txtCodDestino.Text = ""
        txtDenDestino.Text = ""
        txtCodCCustoHumanus.Text = ""
        txtDenCCustoHumanus.Text = ""

' Reached on both success and error, so fLoad is always returned to False.
SaiSub:
        fLoad = False
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub
TrataErro:
        Resume SaiSub
    End Sub

    ''' <summary>
    ''' Rebuilds the grid header and lists every record of the selected type, in the order given by
    ''' OrdemSet 1.
    ''' </summary>
    Private Sub sMontaGrid(ByRef pObj As VB6MSFlexGrid)

        Dim iRow As Integer
        Dim iRet As Short

        On Error GoTo TrataErro

        With pObj

            ' Setting Rows to 1 first drops every old data row. Setting it again then adds empty
            ' rows, so no text from a previous type remains.
            .Rows = 1
            ' The starting row count follows the grid height. For example, a height of 2300 gives
            ' 10 rows, one header and nine blank ones.
            .Rows = CInt(.Height / 230)

            .Row = 0

            .Col = 0
            .Text = "Cód. Humanus"
            ' The composite types 501 and 502 get a header showing that column 0 holds
            ' "code;centre". Type 503 keeps the plain header.
            If (HSIS.CustomID = "CST0003" Or HSIS.CustomID = "CST0133") And Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 501 Then .Text = "Cód. Humanus/Centro Result."
            If (HSIS.CustomID = "CST0003" Or HSIS.CustomID = "CST0133") And Me.cmbTipoDePara.ItemData(Me.cmbTipoDePara.ListIndex) = 502 Then .Text = "Cód. Humanus/Centro Custo"
            .ColWidth(0) = 2300
            .ColAlignment(0) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom

            .Col = 1
            .Text = "Denominação"
            .ColWidth(1) = 3720
            .ColAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom

            .Col = 2
            .Text = "Cód. Destino"
            .ColWidth(2) = 2300
            .ColAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignLeftBottom

        End With

        ' The same oDePara instance is used that the click handlers and the toolbar use. TotalSet
        ' True switches it from single-record mode to reading the whole type.
        With oDePara
            .TipoDePara = Trim(VB.Mid(cmbTipoDePara.Text, 1, InStr(1, cmbTipoDePara.Text, " - ") - 1))
            .TotalSet = True
            .OrdemSet = 1
            .MontaSet()
            ' iRow starts at 0, so the first record goes to row 1 under the header. Rows are added
            ' only when records outnumber the rows sized from the height.
            Do While .Retorno = 0
                iRow = iRow + 1
                With pObj
                    ' For example, with 10 rows (0 to 9) the tenth record makes iRow 10, and Rows
                    ' becomes 11.
                    If iRow > .Rows - 1 Then
                        .Rows = iRow + 1
                    End If
                    .Row = iRow
                    .Col = 0
                    .Text = oDePara.CodHumanus
                    .Col = 1
                    .Text = oDePara.DenHumanus
                    .Col = 2
                    .Text = oDePara.CodDestino
                End With
                .LeProximo()
            Loop
        End With

SaiSub:
        Exit Sub
TrataErro:

        iRet = CR77Lib.oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "sMontaGrid - Linha: " & CStr(Erl), 0)
        If iRet = vbIgnore Then Resume Next
        Resume SaiSub

    End Sub

    ''' <summary>
    ''' Selects the combo entry whose table name matches pNomeTabela, ignoring case and surrounding
    ''' spaces. If nothing matches, the selection is left unchanged.
    ''' </summary>
    Public Sub sSetaTabela(ByRef pNomeTabela As String)

        Dim iLoop As Short

        For iLoop = 0 To cmbTipoDePara.ListCount - 1
            ' The text is split on "-" rather than " - ". The table names use underscores, so the
            ' first piece is the padded name. For example, "RUBRICA          - Rubricas" gives
            ' "RUBRICA".
            If UCase(Trim(Split(Trim(cmbTipoDePara.List(iLoop)), "-")(0))) = UCase(Trim(pNomeTabela)) Then
                cmbTipoDePara.ListIndex = iLoop
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' InitializeComponents builds the two control arrays after InitializeComponent, while
    ''' ObjectIsInitializing is True. The button array lists cmdPList_001 before cmdPList_000.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        cmdPList = New VB6ControlArray(Of VB6CommandButton)(New VB6CommandButton() {cmdPList_001, cmdPList_000})
        txtCodHumanus = New VB6ControlArray(Of VB6TextBox)(New VB6TextBox() {txtCodHumanus_000})
        Me.ObjectIsInitializing = False
    End Sub

End Class
