' Collects the parameters for the accounting-entry posting report, then prints it in a detailed,
' columnar or summary layout, or exports it to a file or preview through the CRRelMgr80 report
' manager. Form_Load fills the export-format combo. When project apportionment is configured, it
' also loads the branch, cost centre, labour and team checklists from the database. Picklist
' events store the chosen chart-of-accounts plan and export layout codes in form fields, and the
' competence box keeps its year/month in two fields. The toolbar's print button runs sImprime,
' which validates those fields, turns checked list items into arrays, builds edit masks and a
' record-selection formula, and runs the chosen report.
Option Strict Off
Option Explicit On

Imports VBLibrary
Imports VBLibrary.VB6Methods

''' <summary>
''' Form state is shared across events. vrTpPlano and semdCodRelat hold the codes returned by the
''' picklist, while their descriptions go to the text boxes. lsDtCompet and llCompetencia hold the
''' competence as text and as a number. vtTipos maps export format numbers to file extensions.
''' Report1 is the report manager that sImprime configures on each run.
''' </summary>
Friend Class f77ContabilizacaoImprime
    Inherits VBLibrary.VB6Form
    '
    Dim oCmDialog As New VB6CommonDialog
    '
    '
    Dim lsDtCompet As String = ""
    '
    Dim llCompetencia As Integer
    '
    Dim vrTpPlano As String = ""
    '
    Dim vtTipos(25) As String
    '
    Dim semdCodRelat As String = ""
    '
    Dim Report1 As New CRRelMgr80.CRGerenciadorRelatorios
    '
    Dim vFilial() As Short
    ''' <summary>
    ''' sImprime fills these filter arrays only in columnar project mode. Each array is 1-based and
    ''' element 0 is left unused, so an upper bound of 0 means nothing was checked in that list.
    ''' </summary>
    Dim vCCusto() As String
    Dim vMaoObra() As String
    Dim vTime() As String
    '
    Private Sub sCarregaMaoObra(ByRef pCboMO As VBLibrary.VB6CheckedListBox)
        '*******************************************************
        '*** Lista Mao de Obra
        '*******************************************************

        Dim SQL As String
        Dim RsMO As ADODB.Recordset
        Dim Sgl As Short

        On Error GoTo TrataErro

        ' Fills the labour checklist with every MAOOBRA row as 'code - name', ordered by code.
        ' sImprime later reads the code back as the text before the first hyphen.
        SQL = "Select * From MAOOBRA ORDER BY cadCodDetAssunto ASC"

        pCboMO.Clear()

        ' The query runs directly on the shared HSIS connection and takes no parameters.
        RsMO = HSIS.BDConexao.Execute(SQL)

        While Not RsMO.EOF
            pCboMO.AddItem(RsMO.Fields("cadCodDetAssunto").Value & " - " & RsMO.Fields("cadDenominacao").Value, -1)
            RsMO.MoveNext()
        End While

' Cleanup runs both after success and after the error handler. The recordset is closed only if it
' was created.
SaiFunction:
        If Not RsMO Is Nothing Then RsMO.Close()
        RsMO = Nothing
        Exit Sub


TrataErro:
        ' The error handler's return value decides recovery. A value of 5 resumes after the
        ' failing statement, so the load can go on; any other value jumps to cleanup and ends the
        ' load.
        Sgl = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Carrega Mão de Obra")
        If Sgl = 5 Then Resume Next
        Resume SaiFunction

    End Sub

    ''' <summary>
    ''' Fills the team checklist with enabled teams (Habilitado 0 or null) as 'code - name', ordered
    ''' by code. The code before the hyphen is what sImprime puts into the team filter.
    ''' </summary>
    Private Sub sCarregaTime(ByRef pCboTime As VBLibrary.VB6CheckedListBox)
        '*******************************************************
        '*** Lista Times
        '*******************************************************

        Dim SQL As String
        Dim RsTime As ADODB.Recordset
        Dim Sgl As Short

        On Error GoTo TrataErro

        '--- Carrega Combo de Times
        SQL = "Select * From PROJETO_TIME WHERE (Habilitado = 0 OR Habilitado Is Null) ORDER BY CodTime"


        pCboTime.Clear()
        RsTime = HSIS.BDConexao.Execute(SQL)

        While Not RsTime.EOF
            pCboTime.AddItem(RsTime.Fields("CodTime").Value & " - " & RsTime.Fields("Denominacao").Value, -1)
            RsTime.MoveNext()
        End While

SaiFunction:
        If Not RsTime Is Nothing Then RsTime.Close()
        RsTime = Nothing
        Exit Sub


TrataErro:
        Sgl = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Carrega Time")
        ' This uses the same recovery rule as the labour load: 5 continues with the next
        ' statement, and anything else cleans up and leaves.
        If Sgl = 5 Then Resume Next
        Resume SaiFunction

    End Sub

    ''' <summary>
    ''' Fills the cost-centre checklist with the enabled cost centres of company P_EmpCCusto. The
    ''' company is passed as a parameter of an ADODB command rather than concatenated into the SQL
    ''' text.
    ''' </summary>
    Private Sub sCarregaCCusto(ByRef pLstCCusto As VBLibrary.VB6CheckedListBox)
        Dim SQL As String
        Dim rsCCusto As ADODB.Recordset
        Dim Cmd As ADODB.Command
        Dim Sgl As Short

        On Error GoTo TrataErro

        ' ==================================
        ' Lista Centro de Custo
        '
        '--- Carrega Combo
        SQL = "SELECT ccuCodCentroCusto, ccuDenominacao FROM CENTRO_CUSTO"
        SQL = SQL & " WHERE ccuCodEmpresa = ?"
        SQL = SQL & " AND (ccuHabilitado=0 OR ccuHabilitado Is Null)"
        SQL = SQL & " ORDER BY ccuCodCentroCusto ASC"
        Cmd = New ADODB.Command
        Cmd.ActiveConnection = HSIS.BDConexao
        Cmd.CommandText = SQL
        Cmd.Parameters.Append(Cmd.CreateParameter("ccuCodEmpresa", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, P_EmpCCusto))
        rsCCusto = Cmd.Execute()

        pLstCCusto.Clear()
        ' The list is hidden while items are added and shown again once the loop has finished.
        pLstCCusto.Visible = False
        While Not rsCCusto.EOF
            ' Each item is the trimmed code padded with spaces to exactly 10 characters (longer
            ' codes are cut to 10), then a hyphen and the name. For code '12' the item starts with
            ' '12' followed by eight spaces and '-'. sImprime trims that padding back off.
            pLstCCusto.AddItem(Strings.Left(Trim(rsCCusto.Fields("ccuCodCentroCusto").Value) & Space(10), 10) & "-" & rsCCusto.Fields("ccuDenominacao").Value, -1)
            rsCCusto.MoveNext()
        End While
        pLstCCusto.Visible = True

SaiFunction:
        If Not rsCCusto Is Nothing Then
            rsCCusto.Close()
        End If
        rsCCusto = Nothing
        Cmd = Nothing
        SQL = ""
        Exit Sub

TrataErro:
        Sgl = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Carrega CCusto")
        If Sgl = 5 Then Resume Next
        Resume SaiFunction
    End Sub

    ''' <summary>
    ''' Fills the branch checklist with the enabled branches of the logged-in company
    ''' (CR77LibLogin.HSIS.CodEmpresa), ordered by branch number.
    ''' </summary>
    Private Sub sCarregaFiliais(ByRef pLstFilial As VBLibrary.VB6CheckedListBox)
        '*** Carrega combos com nomes das filiais
        Dim SQL As String
        Dim rsFilial As ADODB.Recordset
        Dim Cmd As ADODB.Command
        Dim Sgl As Short

        On Error GoTo TrataErro

        pLstFilial.Clear()

        SQL = "SELECT filNroFilial, filNomeFilial FROM FILIAL"
        SQL = SQL & " WHERE filCodEmpresa = ?"
        SQL = SQL & " AND (filHabilitado = 0 OR filHabilitado Is Null) "
        SQL = SQL & " ORDER BY filNroFilial ASC"
        Cmd = New ADODB.Command
        Cmd.ActiveConnection = HSIS.BDConexao
        Cmd.CommandText = SQL
        Cmd.Parameters.Append(Cmd.CreateParameter("filCodEmpresa", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, CR77LibLogin.HSIS.CodEmpresa))
        rsFilial = Cmd.Execute()

        While Not rsFilial.EOF
            ' The branch number goes through oLib.CR_fAjustaDireita with width 4 and fill '0'
            ' before the hyphen. sImprime later reads the part before the hyphen into a Short
            ' array, so the padding never reaches the filter.
            pLstFilial.AddItem(oLib.CR_fAjustaDireita(rsFilial.Fields("FilNroFilial").Value, 4, "0") & "-" & rsFilial.Fields("filNomeFilial").Value, -1)
            rsFilial.MoveNext()
        End While

SaiFunction:
        If Not rsFilial Is Nothing Then rsFilial.Close()
        rsFilial = Nothing
        Cmd = Nothing
        SQL = ""
        Exit Sub

TrataErro:
        Sgl = oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Carrega Filiais")
        If Sgl = 5 Then Resume Next
        Resume SaiFunction
    End Sub

    ''' <summary>
    ''' The separator box is enabled only for list index 5, the '05' character-separated format.
    ''' That is also the only format for which sImprime demands a separator and passes it to the
    ''' report.
    ''' </summary>
    Private Sub cbFormatoExp_Click() Handles cbFormatoExp.Click
        If cbFormatoExp.ListIndex = 5 Then
            Label1.Enabled = True
            txSep.Enabled = True
        Else
            Label1.Enabled = False
            txSep.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the form, then builds and runs one of several reports. Option opRel(2) selects the
    ''' export layout; otherwise a project/activity or traditional print layout is used. Errors go
    ''' to TrataErro, which can re-open the save dialog, retry a statement or end the run.
    ''' </summary>
    Private Sub sImprime()
        On Error GoTo TrataErro

        Dim Sgl As Short
        Dim Cmp As String
        Dim sFormato As String
        Dim Sep As Short
        Dim lRet As Short
        Dim gstrMask2 As String
        Dim gstrMask3 As String
        Dim gstrMask4 As String
        Dim gstrMask5 As String
        Dim gstrMask6 As String
        Dim gstrMask7 As String
        Dim gstrMask8 As String
        Dim gstrMask9 As String
        Dim iCont As Short
        Dim m As String
        Dim iNumSub As Short
        Dim wCont As Short
        Dim wSubName As String
        Dim i As Short
        Dim g As String
        Dim sMascDet As String
        Dim sMascExp As String


        ' =========================
        ' == Valida parametros
        ' =========================

        '==== Valida Competência
        If Trim(txeCompet.Text) = "" Then
            oErr.CR_Msg(130, vbCritical, "Crítica")
            txeCompet.SetFocus()
            Exit Sub
        End If
        ' The competence is read as typed. The same value is kept as text in lsDtCompet, for the
        ' year/month checks and the file name, and as a number in llCompetencia, for the unquoted
        ' comparison in the selection formula.
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If

        ' The first four characters must form a year from 1900 to 9999. Val of non-digit text
        ' gives 0, which also fails this check.
        If Val(Strings.Left(lsDtCompet, 4)) < 1900 Or Val(Strings.Left(lsDtCompet, 4)) > 9999 Then
            oErr.CR_Msg(130, vbCritical, "Crítica")
            txeCompet.SetFocus()
            Exit Sub
        End If

        ' The month check compares strings, which works because both sides are two characters
        ' long: '05' passes, while '13' and '00' fail.
        If Strings.Right(lsDtCompet, 2) < "01" Or Strings.Right(lsDtCompet, 2) > "12" Then
            oErr.CR_Msg(21, vbCritical, "Crítica")
            txeCompet.SetFocus()
            Exit Sub
        End If

        ' This checks the description box filled by the plan picklist. vrTpPlano holds the code
        ' that the selection formulas actually use.
        If Trim(txTpPlano.Text) = "" Then
            oErr.CR_Msg(24, vbCritical, "Crítica")
            cmdPLst(0).SetFocus()
            Exit Sub
        End If

        ' Only a file export needs a parsed format, and a separator is required only for format
        ' 05.
        If chkDestExp.Value = VBRUN.CheckBoxConstants.vbUnchecked Then
            If opRel(2).Value = True Then
                sFormato = cbFormatoExp.Text
                lRet = InStr(sFormato, "-")
                ' Sep is the number before the first hyphen of the format text, so '05-Texto
                ' ASCII...' gives 5. Outside this branch Sep stays 0.
                Sep = Strings.Left(sFormato, lRet - 1)

                If Sep = 5 And Trim(txSep.Text) = "" Then
                    oErr.CR_Msg(24, vbCritical, "Crítica")
                    txSep.SetFocus()
                    Exit Sub
                End If
            End If
        End If

        If opRel(2).Value = True Then
            ' An export layout must have been picked, because its code in semdCodRelat chooses the
            ' report file.
            If txNmRel.Text = "" Then
                oErr.CR_Msg(24, vbInformation, "Crítica")
                cmdPLst(1).SetFocus()
                Exit Sub
            End If
        End If


        '==== Trata Filial
        If chkRatProjAtividade.Value = VBRUN.CheckBoxConstants.vbChecked And opRel(0).Value And chkColunar.Value = VBRUN.CheckBoxConstants.vbChecked Then
            '=== Filial
            iCont = 0
            ' The filter arrays are rebuilt only for project apportionment with the detailed
            ' columnar layout, which is the only combination that reads them. Each array restarts
            ' at bound 0, so an earlier run's selections are discarded.
            ReDim vFilial(iCont)

            For i = 0 To (lstFilial.ListCount - 1)
                If lstFilial.Selected(i) Then
                    iCont = iCont + 1
                    ReDim Preserve vFilial(iCont)

                    ' The text before the hyphen, e.g. '0003' from '0003-Name', is stored in a
                    ' Short and so becomes 3.
                    vFilial(iCont) = Mid(lstFilial.List(i), 1, InStr(lstFilial.List(i), "-") - 1)

                End If
            Next
            '=== Mão de Obra
            iCont = 0
            ReDim vMaoObra(iCont)
            For i = 0 To (LstMO.ListCount - 1)
                If LstMO.Selected(i) Then

                    iCont = iCont + 1
                    ReDim Preserve vMaoObra(iCont)

                    ' Keeps the code before the hyphen, trimmed of the space that precedes the ' -
                    ' ' separator.
                    vMaoObra(iCont) = Trim(Mid(LstMO.List(i), 1, InStr(LstMO.List(i), "-") - 1))

                End If
            Next
            '=== Times
            iCont = 0
            ReDim vTime(iCont)
            For i = 0 To (lstTime.ListCount - 1)
                If lstTime.Selected(i) Then

                    iCont = iCont + 1
                    ReDim Preserve vTime(iCont)

                    vTime(iCont) = Trim(Mid(lstTime.List(i), 1, InStr(lstTime.List(i), "-") - 1))

                End If
            Next
            '=== Centro de Custo
            iCont = 0
            ' Shrinking to bound 0 drops earlier selections even with Preserve. Only element 0 is
            ' kept, and the filter loops start at 1.
            ReDim Preserve vCCusto(iCont)

            For i = 0 To (lstCCusto.ListCount - 1)
                If lstCCusto.Selected(i) Then
                    iCont = iCont + 1
                    ReDim Preserve vCCusto(iCont)

                    ' Trim removes the padding added when the list was loaded, so '12' plus spaces
                    ' plus '-Name' gives '12'.
                    vCCusto(iCont) = Trim(Mid(lstCCusto.List(i), 1, InStr(lstCCusto.List(i), "-") - 1))

                End If
            Next

        End If

' The error handler jumps back here when the chosen path does not exist, so the user can pick
' another file.
EscolheArquivo:
        If chkDestExp.Value = VBRUN.CheckBoxConstants.vbUnchecked Then
            If opRel(2).Value = True Then
                With Me.oCmDialog
                    .DialogTitle = "Salva arquivo Contabilização como"
                    .Filter = ""
                    ' The suggested name is CTBL, the month, and the third and fourth year digits,
                    ' plus the format's extension. A competence starting 2024 and ending 05, with
                    ' format 05, gives 'CTBL0524.txt'.
                    m = "CTBL" & Strings.Right(lsDtCompet, 2) & Mid(lsDtCompet, 3, 2)
                    .FileName = m & vtTipos(Sep)
                    .InitDir = ""
                    ' With CancelError set, cancelling the dialog raises an error rather than
                    ' returning normally. The handler's first branch ends the run on that error.
                    .CancelError = True
                    ' Action 2 shows the common dialog's Save As box.
                    .Action = 2
                    If .FileName = "" Then Exit Sub
                End With
                ' DoEvents6 and Refresh let the form repaint after the dialog closes, before the
                ' report work starts.
                DoEvents6()
                Me.Refresh()
            End If
        End If

        MousePointer = VBRUN.MousePointerConstants.vbHourglass

        '=== Monta mascara Conta Estrutural
        If oModObj.CR_fGetMascEdicao(16, "global", gstrMask2, gstrMask3) > 0 Then
            MsgBox6("Não há máscara de edição para a Conta Contábil Mestra!", MsgBoxStyle.Critical, "Crítica")
            Exit Sub
        End If
        If oModObj.CR_fGetMascEdicao(10, "global", gstrMask6, gstrMask7) > 0 Then
            oErr.CR_Msg(36, vbInformation, "Crítica")
            Exit Sub
        End If
        If oModObj.CR_fGetMascEdicao(17, "global", gstrMask8, gstrMask9) > 0 Then
            MsgBox6("Não há máscara de edição para a Conta Contábil!", MsgBoxStyle.Critical, "Crítica")
            Exit Sub
        End If
        ' The exported account's mask (18) is optional: without it its pattern stays empty.
        oModObj.CR_fGetMascEdicao(18, "global", gstrMask5, gstrMask4)

        ' Turns the second string of a mask pair into the pattern the reports display. It reads up
        ' to 30 characters, stops at the first space, turns each '@' into 'X', drops each
        ' backslash and copies the rest. For example, '@@.@@\-@' becomes 'XX.XX-X'. The three
        ' loops below apply the same rule to the cost-centre, detailed and exported account masks.
        For iCont = 1 To 30
            Select Case Mid(gstrMask3, iCont, 1)
                Case " "
                    Exit For
                Case "@"
                    Cmp = Cmp & "X"
                Case "\"
                Case Else
                    Cmp = Cmp & Mid(gstrMask3, iCont, 1)
            End Select
        Next
        '=== Monta mascara Centro de Custo
        For iCont = 1 To 30
            Select Case Mid(gstrMask7, iCont, 1)
                Case " "
                    Exit For
                Case "@"
                    g = g & "X"
                Case "\"
                Case Else
                    g = g & Mid(gstrMask7, iCont, 1)
            End Select
        Next
        '=== Monta mascara Conta Detalhada
        For iCont = 1 To 30
            Select Case Mid(gstrMask9, iCont, 1)
                Case " "
                    Exit For
                Case "@"
                    sMascDet = sMascDet & "X"
                Case "\"
                Case Else
                    sMascDet = sMascDet & Mid(gstrMask9, iCont, 1)
            End Select
        Next
        '=== Monta mascara Conta Exportação
        For iCont = 1 To 30
            Select Case Mid(gstrMask4, iCont, 1)
                Case " "
                    Exit For
                Case "@"
                    sMascExp = sMascExp & "X"
                Case "\"
                Case Else
                    sMascExp = sMascExp & Mid(gstrMask4, iCont, 1)
            End Select
        Next

        'Seta Dimensões da Tela
        CR_s77SetRPreviewDim(Report1, "Estrutura da Contabilização")


        '==== Prepara os destinos
        If opRel(2).Value = True Then
            If chkDestExp.Value = VBRUN.CheckBoxConstants.vbChecked Then
                Report1.Destination = CRRelMgr80.crExpDestinationType.crDestinationPreview
            Else
                Report1.Destination = CRRelMgr80.crExpDestinationType.crDestinationFile
            End If

            'Define subreport padrão
            Report1.SubreportToChange = ""
            '
            wSubName = oModObj.CR_f76GetNomeExtRel("EXPCTBL", semdCodRelat)
            '
            Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)

            ' The project/activity entry table is used when apportionment is checked, for custom
            ' CST0004, or when CT_TipoContabilização is 2; otherwise the regular entry table is
            ' used. Both formulas filter on plan company, plan code, logged-in company and numeric
            ' competence.
            If chkRatProjAtividade.Value <> 0 Or HSIS.CustomID = "CST0004" Or CT_TipoContabilização = 2 Then
                m = "{CONTA_ESTRUTURA.cstCodEmpresa} = '" & P_EmpPlnContbl & "'" & _
                        " and {CONTA_ESTRUTURA.cstCodPlanoContas} = '" & vrTpPlano & "'" & _
                        " AND {LCTO_CONTABIL_PROJ_ATIV.lctCodEmpresa} = '" & CR77LibLogin.HSIS.CodEmpresa & "'" & _
                        " AND  {LCTO_CONTABIL_PROJ_ATIV.lctDataCompet} = " & llCompetencia
            Else
                m = "{CONTA_ESTRUTURA.cstCodEmpresa} = '" & P_EmpPlnContbl & "'" & _
                        " and {CONTA_ESTRUTURA.cstCodPlanoContas} = '" & vrTpPlano & "'" & _
                        " AND {LANCAMENTO_CONTABIL.lctCodEmpresa} = '" & CR77LibLogin.HSIS.CodEmpresa & "'" & _
                        " AND  {LANCAMENTO_CONTABIL.lctDataCompet} = " & llCompetencia
            End If

            'Utiliza a mesma seleção para todos os subrelatórios
            Report1.SelectionFormula = m


            ' Customs CST0002 and CST0030 also receive the cost-centre and exported-account
            ' patterns, as formulas 0 and 1.
            If HSIS.CustomID = "CST0002" Or HSIS.CustomID = "CST0030" Then

                Report1.SetFormula("Mascara_ccusto= '" & g & "'", 0)
                Report1.SetFormula("Mascara_conta= '" & sMascExp & "'", 1)

            End If

            '
            Report1.ReportFileName = wSubName
            '
            If chkDestExp.Value = VBRUN.CheckBoxConstants.vbUnchecked Then
                '=== Nome do arquivo de exportação
                Report1.PrintFileName = oCmDialog.FileName
                '=== Trata tipos de exportação
                Select Case Sep
                    ' Sep maps directly to the print format, so the combo's 00 to 06 numbering
                    ' must stay in step with these cases.
                    Case 0
                        Report1.PrintFormatType = CRRelMgr80.crExpFormatType.crFormatRecord
                    Case 1
                        Report1.PrintFormatType = CRRelMgr80.crExpFormatType.crFormatRichText
                    Case 2
                        Report1.PrintFormatType = CRRelMgr80.crExpFormatType.crFormatText
                    Case 3
                        Report1.PrintFormatType = CRRelMgr80.crExpFormatType.crFormatReport
                    Case 4
                        Report1.PrintFormatType = CRRelMgr80.crExpFormatType.crFormatDelimited
                    Case 5
                        Report1.PrintFormatType = CRRelMgr80.crExpFormatType.crFormatCharSep
                    Case 6
                        Report1.PrintFormatType = CRRelMgr80.crExpFormatType.crFormatTabSep
                End Select

                ' The separator text is passed only for the character-separated format.
                If Sep = 5 Then
                    Report1.PrintFileCharSepSeparator = txSep.Text
                End If

            End If

            ' Each subreport needs its own server logon. SubreportToChange selects which subreport
            ' the following LogOnServer call applies to.
            iNumSub = Report1.GetNSubreports

            For wCont = 0 To iNumSub - 1
                wSubName = Report1.GetNthSubreportName(wCont)
                'define o subReport a ser modificado o valor
                Report1.SubreportToChange = wSubName
                '
                Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)
            Next

            '==== Imprime
            If chkDestExp.Value = VBRUN.CheckBoxConstants.vbUnchecked Then
                ' Exporta writes the file and Action(1) runs the preview. On failure, the
                ' manager's own error code and message are shown.
                If Not Report1.Exporta(False) Then
                    Sgl = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
                End If
            Else
                If Not Report1.Action(1) Then
                    Sgl = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
                End If
            End If
        Else

            '=== Relatórios analítico e sintético
            Report1.LogOnServer(CR_oRegConexao.FonteDados, CR_oRegConexao.UserID, CR_oRegConexao.UserPWD)

            ' This is the print path. It chooses between the two entry tables the same way as the
            ' export path, but joins through CONTA_CONTABIL instead of CONTA_ESTRUTURA.
            If chkRatProjAtividade.Value = VBRUN.CheckBoxConstants.vbChecked Or HSIS.CustomID = "CST0004" Or CT_TipoContabilização = 2 Then
                m = "{CONTA_CONTABIL.ccoCodEmpresa} = '" & P_EmpPlnContbl & "'" & _
                        " and {CONTA_CONTABIL.ccoCodPlanoContas} = '" & vrTpPlano & "'" & _
                        " AND {LCTO_CONTABIL_PROJ_ATIV.lctCodEmpresa} = '" & CR77LibLogin.HSIS.CodEmpresa & "'" & _
                        " AND  {LCTO_CONTABIL_PROJ_ATIV.lctDataCompet} = " & llCompetencia
                '
                Report1.SetFormula("NomEmpr= '" & Replace(CR77LibLogin.HSIS.NomeEmpresa, "'", "''") & "'", 0) 'Nome da Empresa
                '
                Report1.SetFormula("maskImpCtaEstrut= '" & Cmp & "'", 1) 'Código Estrutural
                '
                Report1.SetFormula("DtCompetAux= '" & lsDtCompet & "'", 2) 'Competência
                '
                If opRel(0).Value = True Then
                    ' Formula slots are numbered in order. In the detailed layouts the masks take
                    ' slots 3 to 5 and the later formulas take 6 and 7, while the summary layout
                    ' puts P_CodCustom at slot 3.
                    Report1.SetFormula("maskImpCCu= '" & g & "'", 3) 'Código C.Custo
                    '
                    Report1.SetFormula("maskImpCtaDet= '" & sMascDet & "'", 4) 'Conta Detalhada
                    '
                    Report1.SetFormula("maskImpCtaExp= '" & sMascExp & "'", 5) 'Conta Exportação
                    '
                    If chkColunar.Value = VBRUN.CheckBoxConstants.vbChecked Then
                        ' TpRel selects the grouping from the opRes options: 1 for the first, 2
                        ' for the second and 3 otherwise. The trailing comments name these
                        ' company, branch and company/cost centre.
                        If opRes(0).Value = True Then
                            Report1.SetFormula("TpRel= 1", 6) 'Tipo Relatorio (empresa)
                        ElseIf opRes(1).Value = True Then
                            Report1.SetFormula("TpRel= 2", 6) 'Tipo Relatorio (filial)
                        Else
                            Report1.SetFormula("TpRel= 3", 6) 'Tipo Relatorio (empresa/Centro de Custo)
                        End If

                        Report1.SetFormula("P_CodCustom= '" & CR77LibLogin.HSIS.CustomID & "'", 7)

                        If chkRatProjAtividade.Value = VBRUN.CheckBoxConstants.vbChecked Then
                            ' Each non-empty filter array appends one AND clause to m. An empty
                            ' array adds nothing, so that dimension stays unrestricted.
                            If VB6ArrayMethods.UBound6(vFilial, 1) > 0 Then
                                For i = 1 To VB6ArrayMethods.UBound6(vFilial, 1)

                                    If i = 1 Then
                                        ' Branches are added as a numeric list, so branches 1 and
                                        ' 3 give ' AND {LCTO_CONTABIL_PROJ_ATIV.lctNroFilial} In
                                        ' [1,3]'.
                                        m = m & " AND {LCTO_CONTABIL_PROJ_ATIV.lctNroFilial} In [" & CStr(vFilial(i))
                                    Else
                                        m = m & "," & CStr(vFilial(i))
                                    End If


                                Next
                                m = m & "]"
                            End If
                            'centro de custo

                            If VB6ArrayMethods.UBound6(vCCusto, 1) > 0 Then
                                For i = 1 To VB6ArrayMethods.UBound6(vCCusto, 1)

                                    If i = 1 Then
                                        ' Each cost centre matches on either the debit or the
                                        ' credit side. The terms are ORed inside one outer
                                        ' parenthesis, so for A and B the clause reads AND ((debit
                                        ' = 'A' OR credit = 'A') OR (debit = 'B' OR credit =
                                        ' 'B')).
                                        m = m & " AND (({LCTO_CONTABIL_PROJ_ATIV.lctCentroCustoDebito} = '" & vCCusto(i) & "'"
                                        m = m & " OR {LCTO_CONTABIL_PROJ_ATIV.lctCentroCustoCredito} = '" & vCCusto(i) & "')"
                                    Else
                                        m = m & " OR ({LCTO_CONTABIL_PROJ_ATIV.lctCentroCustoDebito} = '" & vCCusto(i) & "'"
                                        m = m & " OR {LCTO_CONTABIL_PROJ_ATIV.lctCentroCustoCredito} = '" & vCCusto(i) & "')"

                                    End If
                                Next
                                m = m & ")"
                            End If

                            'times
                            If VB6ArrayMethods.UBound6(vTime, 1) > 0 Then
                                For i = 1 To VB6ArrayMethods.UBound6(vTime, 1)

                                    If i = 1 Then
                                        ' Team codes, and labour codes below, are quoted strings,
                                        ' so teams T1 and T2 give ' In ['T1','T2']'.
                                        m = m & " AND {LCTO_CONTABIL_PROJ_ATIV.lctTime} In ['" & vTime(i) & "'"
                                    Else
                                        m = m & ",'" & vTime(i) & "'"
                                    End If
                                Next
                                m = m & "]"
                            End If
                            'mao de obra
                            If VB6ArrayMethods.UBound6(vMaoObra, 1) > 0 Then
                                For i = 1 To VB6ArrayMethods.UBound6(vMaoObra, 1)

                                    If i = 1 Then
                                        m = m & " AND {LCTO_CONTABIL_PROJ_ATIV.lctCodMaoObra} In ['" & vMaoObra(i) & "'"
                                    Else
                                        m = m & ",'" & vMaoObra(i) & "'"
                                    End If
                                Next
                                m = m & "]"
                            End If

                        End If
                        ' The filter clauses reach only this columnar layout. The non-columnar and
                        ' summary layouts below get the base formula.
                        Report1.SelectionFormula = m
                        Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrctab", False, 0)

                    Else
                        Report1.SetFormula("P_CodCustom= '" & CR77LibLogin.HSIS.CustomID & "'", 6)
                        Report1.SelectionFormula = m
                        Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrctaa", False, 0)
                    End If
                Else
                    Report1.SetFormula("P_CodCustom= '" & CR77LibLogin.HSIS.CustomID & "'", 3)
                    Report1.SelectionFormula = m
                    Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrctsa", False, 0)
                End If
            Else

                'relatorio tradicional
                m = "{CONTA_CONTABIL.ccoCodEmpresa} = '" & P_EmpPlnContbl & "'" & _
                        " and {CONTA_CONTABIL.ccoCodPlanoContas} = '" & vrTpPlano & "'" & _
                        " AND {LANCAMENTO_CONTABIL.lctCodEmpresa} = '" & CR77LibLogin.HSIS.CodEmpresa & "'" & _
                        " AND  {LANCAMENTO_CONTABIL.lctDataCompet} = " & llCompetencia
                '
                Report1.SelectionFormula = m
                '
                Report1.SetFormula("NomEmpr= '" & Replace(CR77LibLogin.HSIS.NomeEmpresa, "'", "''") & "'", 0) 'Nome da Empresa
                ' In the traditional layouts the slots run in a different order: name 0, masks 1
                ' to 4, competence 5 and custom ID 6.
                Report1.SetFormula("maskImpCtaEstrut= '" & Cmp & "'", 1) 'Código Estrutural
                Report1.SetFormula("maskImpCCu= '" & g & "'", 2) 'Código C.Custo
                Report1.SetFormula("maskImpCtaDet= '" & sMascDet & "'", 3) 'Conta Detalhada
                Report1.SetFormula("maskImpCtaExp= '" & sMascExp & "'", 4) 'Conta Exportação
                Report1.SetFormula("DtCompetAux= '" & lsDtCompet & "'", 5) 'Competência
                Report1.SetFormula("P_CodCustom= '" & CR77LibLogin.HSIS.CustomID & "'", 6)

                ' Option opRel(0) picks 'rrctac' when columnar and 'rrctan' when not; any other
                ' print option picks 'rrctst'.
                If opRel(0).Value = True Then
                    If chkColunar.Value = VBRUN.CheckBoxConstants.vbChecked Then
                        Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrctac", False, 0)
                    Else
                        Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrctan", False, 0)
                    End If
                Else
                    Report1.ReportFileName = CR77Lib.CR_f76MontaNomeExterno("rrctst", False, 0)
                End If

            End If

            ' Both print branches run the report through Action(1) and report failures the same
            ' way.
            If Not Report1.Action(1) Then
                Sgl = oErr.CR_ExibeErros(Report1.CodErro, Report1.MsgErro, vbCritical, "Impressão", 0)
            End If
        End If

        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro:
        ' Error 32755 ends the run without a message, after restoring the cursor.
        If Err.Number = 32755 Then
            MousePointer = VBRUN.MousePointerConstants.vbDefault
            Exit Sub
        ElseIf Err.Number = 76 Then
            ' A missing path sends the user back to choose the export file again.
            MsgBox6("Caminho inexistente!", MsgBoxStyle.Critical, "Exportação Contabilização")
            Resume EscolheArquivo
        ElseIf Err.Number = 20514 Then
            ' For error 20514 the export file is deleted, and Resume then retries the same
            ' statement.
            Kill(oCmDialog.FileName)
            Resume
        End If
        ' Any other error is passed to the common handler, and the cursor is restored.
        oErr.CR_TrataErros(Err.Number, ErrorToString, 0, "Impressão")
        MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub


    ''' <summary>
    ''' The filter tab is toggled only when project apportionment is configured. With
    ''' CT_TipoRateioProjeto at 0, Form_Load keeps it hidden.
    ''' </summary>
    Private Sub chkColunar_Click() Handles chkColunar.Click
        If CT_TipoRateioProjeto = 0 Then Exit Sub
        If chkColunar.Value = VBRUN.CheckBoxConstants.vbChecked Then
            SSTab1.Enabled = True
        Else
            SSTab1.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Unchecking apportionment also clears and disables the columnar option. The filter arrays are
    ''' therefore built only when both are checked.
    ''' </summary>
    Private Sub chkRatProjAtividade_Click() Handles chkRatProjAtividade.Click
        If chkRatProjAtividade.Value = VBRUN.CheckBoxConstants.vbChecked Then
            chkColunar.Enabled = True

        Else
            chkColunar.Value = 0
            chkColunar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears every branch check. The other Sel and Desm handlers do the same for their lists,
    ''' checking or unchecking all items.
    ''' </summary>
    Private Sub cmdDesmFilTodos_Click() Handles cmdDesmFilTodos.Click
        Dim i As Short

        For i = 0 To (lstFilial.ListCount - 1)
            lstFilial.Selected(i) = False
        Next


    End Sub

    Private Sub cmdDesmccustoTodos_Click() Handles cmdDesmCCustoTodos.Click
        Dim i As Short

        For i = 0 To (lstCCusto.ListCount - 1)
            lstCCusto.Selected(i) = False
        Next

    End Sub

    Private Sub cmdDesMO_Click() Handles cmdDesMO.Click
        Dim i As Short

        For i = 0 To (LstMO.ListCount - 1)
            LstMO.Selected(i) = False
        Next
    End Sub

    Private Sub cmdDesmTimeTodos_Click() Handles cmdDesmTimeTodos.Click
        Dim i As Short

        For i = 0 To (lstTime.ListCount - 1)
            lstTime.Selected(i) = False
        Next

    End Sub

    ''' <summary>
    ''' Opens the shared picklist PL1 for index 0 (plan types of company P_EmpPlnContbl, with quotes
    ''' doubled) or index 1 (export layouts under 'EXPCTBL'). The choice comes back through
    ''' PL1_Change with the same index. The hourglass set here is reset there or in PL1_TrapError.
    ''' </summary>
    Private Sub cmdPlst_Click(ByRef Index As Short)
        MousePointer = VBRUN.MousePointerConstants.vbHourglass
        '
        PL1.DBClasse = HSIS.BDClasse
        PL1.DBConexao = HSIS.BDConexao
        '
        PL1.Tipo = CRPLst80.crEnumTipoPickList.PL_Normal
        PL1.Indice = Index
        '
        Select Case Index
            Case 0
                PL1.Titulo = "Tipos de Plano de Contas"
                PL1.Campo1 = "tplCodPlanoContas"
                PL1.Campo2 = "tplDenominacao"
                PL1.Sql = "TIPO_PLANO WHERE tplCodEmpresa='" & Replace(P_EmpPlnContbl, "'", "''") & "' AND (tplHabilitado = 0 OR tplHabilitado Is Null)"
                PL1.SqlOrdCod = "ORDER BY tplCodPlanoContas ASC"
            Case 1
                PL1.Titulo = "Formatos Exp. Contabilização"
                PL1.Campo1 = "rldCodDetal"
                PL1.Campo2 = "rldDenominacao"
                PL1.Sql = "RELDOC_DETAL WHERE rldCodIdent='EXPCTBL'"
                PL1.SqlOrdCod = "ORDER BY rldCodDetal ASC"
        End Select
        '
        PL1.Ativa()
    End Sub

    Private Sub cmdSelFilTodos_Click() Handles cmdSelFilTodos.Click
        Dim i As Short

        For i = 0 To (lstFilial.ListCount - 1)
            lstFilial.Selected(i) = True
        Next
    End Sub

    Private Sub cmdSelccustoTodos_Click() Handles cmdSelCCustoTodos.Click
        Dim i As Short

        For i = 0 To (lstCCusto.ListCount - 1)
            lstCCusto.Selected(i) = True
        Next

    End Sub

    Private Sub cmdSelMO_Click() Handles cmdSelMO.Click
        Dim i As Short

        For i = 0 To (LstMO.ListCount - 1)
            LstMO.Selected(i) = True
        Next
    End Sub

    Private Sub cmdSelTimeTodos_Click() Handles cmdSelTimeTodos.Click
        Dim i As Short

        For i = 0 To (lstTime.ListCount - 1)
            lstTime.Selected(i) = True
        Next

    End Sub

    ''' <summary>
    ''' The SAI key closes the form and IMPRIME runs sImprime. An error escaping from either is
    ''' shown, and SaiSub resets the cursor.
    ''' </summary>
    Private Sub CRTBAR1_Clicado(ByVal button As VBLibrary.VB6Button) Handles CRTBAR1.Clicado
        On Error GoTo TrataErro1

        Select Case button.Key
            Case "SAI"
                Unload6(Me)
                Exit Sub
            Case "IMPRIME"
                sImprime()
        End Select

SaiSub:
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Sub

TrataErro1:
        oErr.CR_ExibeErros(Err.Number, Err.Description, vbCritical, "Operação", 0)
        Resume SaiSub

    End Sub

    Private Sub Form_Load() Handles MyBase.Load
        setaHelpContextID(Me)
        Me.Icon = FMDI.Icon
        Me.Top = 45
        Me.Left = 200
        ' The extended accounting mode only adds a suffix to the title here; sImprime reads the
        ' same setting to choose the entry table.
        If CT_TipoContabilização = 2 Then
            lblTitulo.Caption = lblTitulo.Caption & "  (Rotina Extendida)"
        End If
        '
        Report1 = New CRRelMgr80.CRGerenciadorRelatorios
        '
        '--- Seta propriedades do toolbar
        CRTBAR1.CR_MostraTitulo(HSIS.MostraTituloTBar)
        CRTBAR1.CR_SetBarra("0000001") 'Imprime/Sair
        '
        If CT_TipoRateioProjeto = 0 Then
            chkRatProjAtividade.Visible = False
            SSTab1.Visible = False
            Me.Height = 5295
        Else
            chkRatProjAtividade.Visible = True
            SSTab1.Visible = True
            Me.Height = 9060

            sCarregaFiliais(lstFilial)
            sCarregaCCusto(lstCCusto)
            sCarregaMaoObra(LstMO)
            sCarregaTime(lstTime)
        End If

        ' The two-digit prefix of each entry is the Sep number that sImprime parses, and it also
        ' indexes vtTipos. Entry 5 is the one that enables the separator box.
        cbFormatoExp.AddItem("00-Registro (Campos de tamanho fixo)", -1)
        cbFormatoExp.AddItem("01-Separação com tab e campos alfa com aspas", -1)
        cbFormatoExp.AddItem("02-Texto ASCII com campos separados por espaços", -1)
        cbFormatoExp.AddItem("03-Texto ASCII", -1)
        cbFormatoExp.AddItem("04-Texto ASCII com campos separados por virgulas", -1)
        cbFormatoExp.AddItem("05-Texto ASCII com caracter separador de campos", -1)
        cbFormatoExp.AddItem("06-Texto ASCII com campos separados por tabs", -1)
        cbFormatoExp.ListIndex = 3

        ' These are the extensions used for the suggested export file name, indexed by format
        ' number. The combo supplies only numbers 0 to 6.
        vtTipos(0) = ".txt"
        vtTipos(1) = ".txt"
        vtTipos(2) = ".txt"
        vtTipos(3) = ".txt"
        vtTipos(4) = ".txt"
        vtTipos(5) = ".txt"
        vtTipos(6) = ".txt"
        vtTipos(7) = ".rpt"
        vtTipos(8) = ".xls"
        vtTipos(9) = ".xls"
        vtTipos(10) = ".xls"
        vtTipos(11) = ".wk1"
        vtTipos(12) = ".wk3"
        vtTipos(13) = ".wks"
        vtTipos(14) = ".wb1"
        vtTipos(15) = ".rtf"
        vtTipos(16) = ".doc"
        vtTipos(17) = ".doc"
        vtTipos(18) = ".wpd"
        vtTipos(19) = ".xls"
        vtTipos(20) = ".htm"
        vtTipos(21) = ".htm"
        vtTipos(22) = ".htm"
        vtTipos(23) = ".htm"
        vtTipos(24) = ""
        vtTipos(25) = ".txt"

    End Sub

    ''' <summary>
    ''' Restores the current drive to HSIS.Drive when the form closes, ignoring any error.
    ''' </summary>
    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        On Error Resume Next
        ChDrive(HSIS.Drive)

    End Sub

    ''' <summary>
    ''' Export (option 2) enables the export frame; any other option disables it and clears the
    ''' separator. The columnar option is available only for option 0, and it defaults to checked
    ''' only for custom CST0069.
    ''' </summary>
    Private Sub opRel_Click(ByRef Index As Short)
        If opRel(2).Value = True Then
            frExp.Enabled = True
        Else
            frExp.Enabled = False
            txSep.Text = ""
        End If
        If opRel(0).Value = True Then
            chkColunar.Enabled = True
            Select Case CR77LibLogin.HSIS.CustomID
                Case "CST0069"
                    chkColunar.Value = 1
                Case Else
                    chkColunar.Value = 0
            End Select
        Else
            chkColunar.Value = 0
            chkColunar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' On a confirmed pick, Retorno1 (the code) goes to the field sImprime uses, and Retorno2 (the
    ''' description) goes to the visible box. Index 0 is the plan and index 1 is the export layout.
    ''' </summary>
    Private Sub PL1_Change(ByVal Indice As Short, ByVal Status As Boolean) Handles PL1.Change
        If Status Then
            Select Case Indice
                Case 0
                    txTpPlano.Text = PL1.Retorno2
                    vrTpPlano = PL1.Retorno1
                Case 1
                    semdCodRelat = PL1.Retorno1
                    txNmRel.Text = PL1.Retorno2
            End Select
        End If
        MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub PL1_TrapError(ByVal Tipo As Short, ByVal CodErro As Integer, ByVal Descricao As String, ByVal OndeOcorreu As String) Handles PL1.TrapError
        oErr.CR_TrataErros(CodErro, Descricao, 16, "Picklist")
        MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    Private Sub txeCompet_GotFocus() Handles txeCompet.GotFocus
        ' The edit mask is applied on focus: four digits, a slash and two digits.
        txeCompet.Mask = "####\/##"
    End Sub

    Private Sub txeCompet_LostFocus() Handles txeCompet.LostFocus
        ' Keeps the competence fields current as the user leaves the box. sImprime reads the box
        ' again before using them.
        If CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet) <> "" Then
            llCompetencia = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
            lsDtCompet = CRLib80.CRBiblioteca.GetTextBoxValue(txeCompet)
        Else
            llCompetencia = 0
            lsDtCompet = ""
        End If
    End Sub
End Class
