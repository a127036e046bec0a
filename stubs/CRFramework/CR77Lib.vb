' Stand-in for the vendor's CR77Lib: the shared routines of the vendor's modules (formatting,
' messages, lookups on the database, module options, audit, progress, SQL markers), written from
' their callers. Lookups run their SQL on the session's connection (CR77LibLogin.HSIS).
Imports CR77LibLogin

Namespace CR77Lib

    ''' <summary>The vendor's globals: the company's register codes, constants and shared routines.</summary>
    Public Module Rotinas

        ' Company whose registers each kind of data uses (EMPRESA_DESCRITOR), set by CR_f77IniciaEmpresa.
        Public P_EmpCCusto As String = ""
        Public P_EmpLotac As String = ""
        Public P_EmpPlnContbl As String = ""
        Public P_EmpRubrica As String = ""
        Public P_EmpTpFolha As String = ""
        Public P_EmpCargo As String = ""
        Public P_EmpBenef As String = ""
        Public P_EmpEquip As String = ""
        Public P_EmpExMed As String = ""
        Public P_EmpHorar As String = ""
        Public P_EmpPrest As String = ""
        Public P_EmpTabSalar As String = ""
        Public P_InsNumMatr As Short

        Public I_ProcGeracaoAtivo As Short
        Public I_sArgRet As String = ""
        Public I_dArgRet As Object
        Public I_TempoMaxInatividade As Integer
        Public I_TempoAnterior As Integer
        Public I_ModBloqInatRestAcesso As Boolean
        Public I_RestricaoHorario As Short

        ' The vendor's objects that the program reaches through With blocks.
        Public oModObj As New CRModObj
        Public oSQL As New CRSql80.CRSql
        Public oProgresso As New CRProgresso
        Public oRegistry As New CRRegistry
        Public oSegMgr As New CRSegMgr80.RecursoSistema
        Public Const crLOCAL_MACHINE As Integer = 2

        ' Privilege that a resource needs to be reached at all, and the full privilege.
        Public Const CR_PvNead As Integer = 0
        Public Const CR_PvFull As Integer = -1

        ' Message numbers and message box styles as the vendor's constants name them.
        Public Const CR_MSG000 As Integer = 0
        Public Const CR_MSG012 As Integer = 12
        Public Const CR_MSG013 As Integer = 13
        Public Const CR_MSG014 As Integer = 14
        Public Const CR_MSG024 As Integer = 24
        Public Const CR_MSG064 As Integer = 64
        Public Const CR_MSG292 As Integer = 292
        Public Const MB_OK As Integer = 0
        Public Const DAO_FLD_OK As Short = 0

        ''' <summary>
        ''' A user's privilege on a resource is a string of flags "1"/"0", one a privilege in the
        ''' order of CRSegMgr80.crEnumPrivilegios (position 1 is value 1). CR_PvNead asks for any
        ''' privilege at all, CR_PvFull for all of them. A user of level 0 has every privilege (his
        ''' resources are never read: CTLib.CT_fVerificaAcesso). pSilencioso 0 tells the user when refused.
        ''' </summary>
        Public Function CR_f76ChecaUsrPriv(ByVal pPrivilegio As String, ByVal pNecessario As Integer, ByVal pSilencioso As Short) As Boolean
            Dim sPriv As String = Trim("" & pPrivilegio)
            If HSIS.UsrNivel = 0 Then Return True
            Select Case pNecessario
                Case CR_PvNead
                    CR_f76ChecaUsrPriv = InStr(sPriv, "1") > 0
                Case CR_PvFull
                    CR_f76ChecaUsrPriv = sPriv <> "" And InStr(sPriv, "0") = 0
                Case Else
                    CR_f76ChecaUsrPriv = Mid(sPriv, pNecessario, 1) = "1"
            End Select
            If Not CR_f76ChecaUsrPriv And pSilencioso = 0 Then
                MsgBox("Usuário sem privilégio para esta operação!", MsgBoxStyle.Critical, "Privilégio")
            End If
        End Function

        ''' <summary>
        ''' The filter that keeps a user with a restriction (pTipo above 1) to the branches of his
        ''' profiles (SIS_USUARIO_PERFIL, SIS_PERFIL_FILIAL); "" when he has none.
        ''' </summary>
        Public Function CR_GetSqlAplRestricao(ByVal pCodEmpresa As String, ByVal pCampoFilial As String, ByVal pCampoTipoPessoa As String, ByVal pTipo As Short) As String
            If pTipo <= 1 Or HSIS.UsrNivel = 0 Then Return ""
            Dim rs As ADODB.Recordset = fConsulta("SELECT DISTINCT PF.NroFilial FROM SIS_PERFIL_FILIAL PF, SIS_USUARIO_PERFIL UP" &
                " WHERE PF.CodPerfil = UP.CodPerfil AND UP.CodUsuario = ? AND PF.CodEmpresa = ?", UCase(HSIS.UsrNome), pCodEmpresa)
            Dim sLista As String = ""
            Do While Not rs.EOF
                sLista &= IIf(sLista = "", "", ",") & rs.Fields(0).Value
                rs.MoveNext()
            Loop
            If sLista = "" Then sLista = "-1"
            Return " AND " & pCampoFilial & " IN (" & sLista & ")"
        End Function

        ''' <summary>The report file of a report code: the code as a .rpt name in the program's folder.</summary>
        Public Function CR_f76MontaNomeExterno(ByVal pCodigo As String, ByVal pCustom As Boolean, ByVal pTipo As Short) As String
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, LCase(pCodigo) & ".rpt")
        End Function

        ''' <summary>The characteristic of a payroll run as text: 0 is the normal run, others complementary.</summary>
        Public Function CR_fCaracFolhaLit(ByVal pCaracFolha As Object, ByVal pTipoFolha As Object) As String
            If Val("" & pCaracFolha) = 0 Then Return "Normal"
            Return "Complementar " & Val("" & pCaracFolha)
        End Function

        ''' <summary>The number of a characteristic written by CR_fCaracFolhaLit.</summary>
        Public Function CR_fCaracFolhaNum(ByVal pTexto As String, ByVal pTipoFolha As Object) As Short
            Dim s As String = Trim("" & pTexto)
            If s = "" Or UCase(s) = "NORMAL" Then Return 0
            Return IIf(Val(Mid(s, InStrRev(s, " ") + 1)) > 0, Val(Mid(s, InStrRev(s, " ") + 1)), 1)
        End Function

        ''' <summary>Ends the progress window of CR_fSetProgresso.</summary>
        Public Sub CR_sResetProgresso()
            oProgresso.CR_Termina()
        End Sub

        ''' <summary>Context help: the help viewer is not rebuilt, so a form's topic is its name.</summary>
        Public Sub setaHelpContextID(ByVal pForm As Object)
        End Sub

        ' Runs a query with its values as parameters, on the session's connection.
        Friend Function fConsulta(ByVal pSql As String, ByVal ParamArray pValores() As Object) As ADODB.Recordset
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = HSIS.BDConexao
            cmd.CommandText = pSql
            For Each v As Object In pValores
                cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len("" & v)), "" & v))
            Next
            Return cmd.Execute()
        End Function

        ' The first column of the first row, "" when there is none.
        Friend Function fValor(ByVal pSql As String, ByVal ParamArray pValores() As Object) As String
            Dim rs As ADODB.Recordset = fConsulta(pSql, pValores)
            If rs.EOF Then Return ""
            Return "" & rs.Fields(0).Value
        End Function

    End Module

    ''' <summary>The database the reports log on to: the session's settings.</summary>
    Public Module CR_oRegConexao
        Private Function fChave(ByVal pChave As String) As String
            If HSIS.BDConexao Is Nothing Then Return ""
            Dim b As New Data.Common.DbConnectionStringBuilder With {.ConnectionString = HSIS.BDConexao.ConnectionString}
            Return If(b.ContainsKey(pChave), CStr(b(pChave)), "")
        End Function

        Public ReadOnly Property FonteDados As String
            Get
                Return fChave("Database")
            End Get
        End Property

        Public ReadOnly Property UserID As String
            Get
                Return fChave("User ID")
            End Get
        End Property

        Public ReadOnly Property UserPWD As String
            Get
                Return fChave("Password")
            End Get
        End Property
    End Module

    ''' <summary>Formatting and parsing of dates, values, competences and texts.</summary>
    Public Module oLib

        ' A date from a Date, "dd/mm/yyyy" or "yyyy-mm-dd".
        Friend Function fData(ByVal pData As Object) As Date
            If TypeOf pData Is Date Then Return CDate(pData)
            Dim s As String = Trim("" & pData)
            Dim d As Date
            If Date.TryParseExact(s, New String() {"dd/MM/yyyy", "d/M/yyyy", "dd/MM/yyyy HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "yyyyMMdd"},
                                  Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
            Return CDate(s)
        End Function

        ''' <summary>The SQL literal of a date for the database class: 'YYYY-MM-DD'; NULL when empty.</summary>
        Public Function CR_FormatData(ByVal pData As Object, Optional ByVal pClasse As Short = 0) As String
            If IsDBNull(pData) OrElse Trim("" & pData) = "" Then Return "NULL"
            Return "'" & fData(pData).ToString("yyyy-MM-dd") & "'"
        End Function

        ''' <summary>The same literal, for a value read from a recordset; the callers put it in SQL.</summary>
        Public Function CR_FormatDataEdit(ByVal pData As Object, Optional ByVal pClasse As Short = 0, Optional ByVal pFormato As String = "") As String
            Return CR_FormatData(pData, pClasse)
        End Function

        Public Function CR_fFormatData(ByVal pData As Object, Optional ByVal pClasse As Short = 0) As String
            Return CR_FormatData(pData, pClasse)
        End Function

        ''' <summary>A value with thousands and two decimals, as the user reads it: 1234.5 gives "1,234.50".</summary>
        Public Function CR_fFormataValor(ByVal pValor As Object) As String
            If IsDBNull(pValor) OrElse Trim("" & pValor) = "" Then pValor = 0
            Return Format(CDbl(pValor), "#,##0.00")
        End Function

        ''' <summary>
        ''' The number in a value formatted in the user's regional settings, written as SQL and the
        ''' reports take it (point decimals): "1.234,50" in pt-BR gives "1234.5"; "" gives "0".
        ''' </summary>
        Public Function CR_DesformatVlr(ByVal pValor As Object) As String
            Dim s As String = Trim("" & pValor)
            If s = "" Then Return "0"
            Return Double.Parse(s, Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture).ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Function CR_fDesformatVlr(ByVal pValor As Object) As String
            Return CR_DesformatVlr(pValor)
        End Function

        ''' <summary>Cuts a value to pCasas decimals without rounding: 0.025 with 2 gives 0.02.</summary>
        Public Function CR_fTrunca(ByVal pValor As Object, ByVal pCasas As Short) As Double
            Dim dFator As Decimal = CDec(10 ^ pCasas)
            Return CDbl(Decimal.Truncate(CDec(CDbl(pValor)) * dFator) / dFator)
        End Function

        ''' <summary>The last day of a month: 2 and 2024 give 29.</summary>
        Public Function CR_fUltimoDiaMes(ByVal pMes As Object, ByVal pAno As Object) As Short
            Return Date.DaysInMonth(CInt(pAno), CInt(pMes))
        End Function

        ' Month and year of a competence written "mm/yyyy", "yyyy/mm", "yyyymm" or "mmyyyy"; False when it is none.
        Private Function fCompetencia(ByVal pCompet As String, ByRef pMes As Integer, ByRef pAno As Integer) As Boolean
            Dim s As String = Trim("" & pCompet)
            If s Like "##/####" Then
                pMes = CInt(Left(s, 2)) : pAno = CInt(Right(s, 4))
            ElseIf s Like "####/##" Then
                pAno = CInt(Left(s, 4)) : pMes = CInt(Right(s, 2))
            ElseIf s Like "######" AndAlso CInt(Right(s, 2)) <= 12 AndAlso CInt(Left(s, 4)) >= 1900 Then
                pAno = CInt(Left(s, 4)) : pMes = CInt(Right(s, 2))
            ElseIf s Like "######" Then
                pMes = CInt(Left(s, 2)) : pAno = CInt(Right(s, 4))
            Else
                Return False
            End If
            Return pMes >= 1 And pMes <= 12 And pAno >= 1900
        End Function

        ''' <summary>0 when the competence is valid, 1 (crEnumValCompetencia's invalid) when not.</summary>
        Public Function CR_fValidaCompetencia(ByVal pCompet As String) As Short
            Dim iMes, iAno As Integer
            Return IIf(fCompetencia(pCompet, iMes, iAno), 0, 1)
        End Function

        ''' <summary>A competence as its first day, the date its callers take Month and Year of: "03/2024" gives 01/03/2024; Nothing (01/01/0001) when invalid.</summary>
        Public Function CR_fExtendCompetencia(ByVal pCompet As String) As Date
            Dim iMes, iAno As Integer
            If Not fCompetencia(pCompet, iMes, iAno) Then Return Nothing
            Return DateSerial(iAno, iMes, 1)
        End Function

        ''' <summary>The value right-aligned in pTamanho characters, filled with pCaracter: 7, 4, "0" gives "0007".</summary>
        Public Function CR_fAjustaDireita(ByVal pValor As Object, ByVal pTamanho As Short, ByVal pCaracter As String) As String
            Return Right(New String(CChar(pCaracter), pTamanho) & Trim("" & pValor), pTamanho)
        End Function

        ''' <summary>The text without accents; pMaiusculas also puts it in capitals.</summary>
        Public Function CR_fEliminaAcentos(ByVal pTexto As Object, Optional ByVal pMaiusculas As Boolean = False) As String
            Dim s As String = ("" & pTexto).Normalize(Text.NormalizationForm.FormD)
            Dim sb As New Text.StringBuilder
            For Each c As Char In s
                If Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> Globalization.UnicodeCategory.NonSpacingMark Then sb.Append(c)
            Next
            Return IIf(pMaiusculas, UCase(sb.ToString()), sb.ToString())
        End Function

        ''' <summary>A text ready to stand between quotes in SQL: its quotes doubled.</summary>
        Public Function CR_fCheckTexto(ByVal pTexto As Object) As String
            Return Replace("" & pTexto, "'", "''")
        End Function

    End Module

    ''' <summary>Messages: numbered texts shown with the style and title passed.</summary>
    Public Module oErr

        Private Function fTexto(ByVal pNumero As Integer) As String
            Select Case pNumero
                Case 1 : Return "Há alterações não salvas. Deseja cancelar a edição?"
                Case 11 : Return "Selecione um registro."
                Case 12 : Return "Confirma a exclusão do registro?"
                Case 13 : Return "O código deve ser informado."
                Case 14 : Return "A denominação deve ser informada."
                Case 15 : Return "Registro já cadastrado."
                Case 16 : Return "Nenhum registro selecionado."
                Case 21 : Return "Mês inválido."
                Case 22 : Return "Data inválida."
                Case 23 : Return "Sistema não inicializado."
                Case 24 : Return "Campo obrigatório não informado."
                Case 33 : Return "Não há máscara de edição para a conta."
                Case 36 : Return "Não há máscara de edição para o centro de custo."
                Case 45 : Return "Registro não encontrado."
                Case 126 : Return "Código de grupo inválido."
                Case 130 : Return "A competência deve ser informada."
                Case 202 : Return "Conclua a edição em andamento."
                Case 216, 217, 218 : Return "Não foi possível emitir o relatório."
                Case 267 : Return "Selecione ao menos uma folha."
                Case 268 : Return "A soma dos percentuais deve ser 100."
                Case 269 : Return "Característica não permitida para o plano de contas da empresa."
                Case 272 : Return "Selecione uma única folha."
                Case 273 : Return "Informe data, valor, multiplicador e divisor da cotação."
                Case 289 : Return "Não há dados para o processamento."
                Case 312 : Return "Centro de custo não cadastrado."
                Case 379 : Return "Os planos de contas principal e auxiliar devem ser diferentes."
                Case 450 : Return "A lotação deve ser informada."
                Case 535 : Return "Competência inválida."
                Case 743 : Return "A folha está aberta. Deseja interromper?"
                Case 816 : Return "Selecione ao menos uma empresa."
                Case 853 : Return "Nenhuma espécie de pagamento selecionada."
                Case 854 : Return "Nenhuma folha selecionada."
                Case 1002 : Return "Conexão com o banco de dados não informada."
                Case 1019 : Return "Erro na tradução do comando SQL."
                Case 1020 : Return "Tipo de banco de dados não informado."
                Case 1024 : Return "Execute a busca da chave antes de salvar."
                Case Else : Return "Mensagem " & pNumero & "."
            End Select
        End Function

        ''' <summary>Shows message pNumero with the style and title, and returns the button pressed.</summary>
        Public Function CR_Msg(ByVal pNumero As Integer, ByVal pEstilo As Integer, ByVal pTitulo As String) As MsgBoxResult
            Return MsgBox(fTexto(pNumero), CType(pEstilo, MsgBoxStyle), pTitulo)
        End Function

        ''' <summary>Shows an error: its number, the description (or the numbered text) and where it was.</summary>
        Public Function CR_ExibeErros(ByVal pNumero As Integer, ByVal pDescricao As String, ByVal pEstilo As Integer, ByVal pTitulo As String, ByVal pTipo As Integer) As MsgBoxResult
            Dim sTexto As String = IIf(Trim("" & pDescricao) = "", fTexto(pNumero), pDescricao)
            Return MsgBox("Erro " & pNumero & ": " & sTexto, CType(pEstilo, MsgBoxStyle), pTitulo)
        End Function

        ''' <summary>Shows an error of a routine, pOnde naming it.</summary>
        Public Function CR_TrataErros(ByVal pNumero As Integer, ByVal pDescricao As String, ByVal pTipo As Object, ByVal pOnde As String) As MsgBoxResult
            Return MsgBox("Erro " & pNumero & ": " & pDescricao & vbNewLine & "Local: " & pOnde, MsgBoxStyle.Critical, "Erro")
        End Function

        ''' <summary>Closes the static message window; the stand-in keeps none open.</summary>
        Public Sub CR_HideStaticMsg(ByVal pTexto As String)
        End Sub

    End Module

    ''' <summary>Module options and the parameters of the company, branch or system.</summary>
    Public Module oFAD

        ''' <summary>Option pOpcao of module pModulo (SIS_OPCAO_MODULO) into pValor; False when it has none.</summary>
        Public Function CR_fGetOpcaoModulo(ByVal pModulo As Short, ByVal pOpcao As Short, ByRef pValor As String) As Boolean
            Dim rs As ADODB.Recordset = fConsulta("SELECT Valor FROM SIS_OPCAO_MODULO WHERE NroModulo = ? AND NroOpcao = ?", pModulo, pOpcao)
            pValor = If(rs.EOF, "", "" & rs.Fields(0).Value)
            Return Not rs.EOF
        End Function

        ''' <summary>Parameter pParam (SIS_PARAM_GEF) of the system (pTipo 0), company (1) or branch (2).</summary>
        Public Function CR_fGetParamGEF(ByVal pTipo As Short, ByVal pCodEmpresa As String, ByVal pNroFilial As Object, ByVal pParam As Integer, ByRef pValor As Object) As Boolean
            Dim rs As ADODB.Recordset = fConsulta("SELECT Valor FROM SIS_PARAM_GEF WHERE TipoGEF = ? AND NroParam = ?" &
                IIf(pTipo >= 1, " AND CodEmpresa = ?", " AND '' = ?") & IIf(pTipo >= 2, " AND NroFilial = ?", " AND '' = ?"),
                pTipo, pParam, IIf(pTipo >= 1, pCodEmpresa, ""), IIf(pTipo >= 2, pNroFilial, ""))
            pValor = If(rs.EOF, "", "" & rs.Fields(0).Value)
            Return Not rs.EOF
        End Function

        Public Function CR_fGetParametrosSistema(ByVal pTipo As CRLibFAD80.crEnumFAD_TipoGEF, ByVal pCodEmpresa As String, ByVal pNroFilial As Object, ByVal pParam As Integer, ByRef pValor As Object) As Boolean
            ' The callers ask for a company's parameter: a row of PARAMETRO_EMPRESA, which they update themselves.
            Dim rs As ADODB.Recordset = fConsulta("SELECT parEmpConteudoParam FROM PARAMETRO_EMPRESA WHERE parEmpCodEmpresa = ? AND parEmpNroSequencial = ?", pCodEmpresa, pParam)
            pValor = If(rs.EOF, "", "" & rs.Fields(0).Value)
            Return Not rs.EOF
        End Function

    End Module

    ''' <summary>The audit trail: each call writes a row of SIS_AUDITORIA.</summary>
    Public Module oAudit
        Public CR_aUserID As String = ""
        Public CR_aCodEmpresa As String = ""

        Public Sub CR_Registra(ByVal pOcorrencia As String)
            fConsulta("INSERT INTO SIS_AUDITORIA (DataHora, CodUsuario, CodEmpresa, NroModulo, Ocorrencia) VALUES (NOW(), ?, ?, ?, ?)",
                      IIf(CR_aUserID = "", UCase(HSIS.UsrNome), CR_aUserID), CR_aCodEmpresa, HSIS.NroModulo, pOcorrencia)
        End Sub
    End Module


    ''' <summary>
    ''' Lookups on the registers: each reads the table its name points to, for the company whose
    ''' registers of that kind the session uses (the P_Emp* code passed in).
    ''' </summary>
    Public Class CRModObj
        Public CR_CodEmpresa As String = ""
        Public CR_NroWSAtual As Short
        Public CR_TipoRestricao As Short
        Public CR_retMatricula As String = ""
        Public CR_retNomePessoa As String = ""

        ' A table name taken from the callers' text, kept to the characters a name may have.
        Private Function fTabela(ByVal pNome As String) As String
            If pNome Like "*[!A-Za-z0-9_]*" Or pNome = "" Then Err.Raise(5, "oModObj", "Nome de tabela inválido: " & pNome)
            Return pNome
        End Function

        ''' <summary>True when the session's connection is open and its user is registered.</summary>
        Public ReadOnly Property CR_fSistemaInicializado As Boolean
            Get
                If HSIS.BDConexao Is Nothing Then Return False
                Return Val(fValor("SELECT COUNT(*) FROM SIS_USUARIO WHERE Codigo = ?", UCase(HSIS.UsrNome))) > 0
            End Get
        End Property

        ''' <summary>Global parameter pParam of the system (SIS_PARAM_GEF, type 0).</summary>
        Public Function CR_fGetParamGlobal(ByVal pParam As Integer) As String
            Return fValor("SELECT Valor FROM SIS_PARAM_GEF WHERE TipoGEF = 0 AND NroParam = ?", pParam)
        End Function

        ''' <summary>True when a column (or, with "*", the table) exists in the database.</summary>
        Public Function CR_f77ExisteColunaTabela(ByVal pTabela As String, ByVal pColuna As String) As Boolean
            If pColuna = "*" Then Return Val(fValor("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND LOWER(TABLE_NAME) = LOWER(?)", pTabela)) > 0
            Return Val(fValor("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND LOWER(TABLE_NAME) = LOWER(?) AND LOWER(COLUMN_NAME) = LOWER(?)", pTabela, pColuna)) > 0
        End Function

        ''' <summary>True when the hour now is restricted for the user: he has hour limits and it is outside them.</summary>
        Public Function CR_f77VerificaRestrHorario(ByVal pUsuario As String, ByVal pProcAtivo As Short) As Boolean
            Dim rs As ADODB.Recordset = fConsulta("SELECT HoraInicial, HoraFinal FROM SIS_USUARIO WHERE Codigo = ?", UCase(pUsuario))
            If rs.EOF OrElse Trim("" & rs.Fields(0).Value) = "" Then Return False
            Dim sAgora As String = Format(Now, "HH:mm")
            Return Not (sAgora >= Trim("" & rs.Fields(0).Value) And sAgora <= Trim("" & rs.Fields(1).Value))
        End Function

        ''' <summary>The name and e-mail of a user of the system.</summary>
        Public Function CR_f77BuscaNomeUsr(ByVal pUsuario As String, ByRef pNome As Object, ByRef pEmail As Object) As Boolean
            Dim rs As ADODB.Recordset = fConsulta("SELECT Nome, Email FROM SIS_USUARIO WHERE Codigo = ?", UCase(pUsuario))
            pNome = If(rs.EOF, "", "" & rs.Fields(0).Value)
            pEmail = If(rs.EOF, "", "" & rs.Fields(1).Value)
            Return Not rs.EOF
        End Function

        ''' <summary>The masks of edit field pNro (SIS_MASCARA): 0 when found, 1 when there is none.</summary>
        Public Function CR_fGetMascEdicao(ByVal pNro As Short, ByVal pEscopo As String, ByRef pMascara As Object, ByRef pFormato As Object) As Short
            Dim rs As ADODB.Recordset = fConsulta("SELECT Mascara, Formato FROM SIS_MASCARA WHERE NroMascara = ? AND Escopo = ?", pNro, pEscopo)
            If rs.EOF Then Return 1
            pMascara = "" & rs.Fields(0).Value
            pFormato = "" & rs.Fields(1).Value
            Return 0
        End Function

        ''' <summary>The places of the lotação structure: the "@" of its format (SIS_MASCARA 10).</summary>
        Public Function CR_f76LotacaoNroPosicoes(ByVal pNro As Object) As Short
            Dim s As String = fValor("SELECT Formato FROM SIS_MASCARA WHERE NroMascara = 10")
            Return Len(s) - Len(Replace(s, "@", ""))
        End Function

        Public Function CR_fNroPosCCu(ByVal pNro As Object) As Short
            Return CR_f76LotacaoNroPosicoes(pNro)
        End Function

        ''' <summary>1 when payroll pCodFolha takes part in process pProcesso (SIS_FOLHA_PROCESSO), 2 when not.</summary>
        Public Function CR_f77GetFolhaProcesso(ByVal pProcesso As Short, ByVal pCodEmpresa As String, ByVal pCodFolha As Object) As Short
            Return IIf(Val(fValor("SELECT COUNT(*) FROM SIS_FOLHA_PROCESSO WHERE NroProcesso = ? AND CodEmpresa = ? AND CodFolha = ?", pProcesso, pCodEmpresa, Trim("" & pCodFolha))) > 0, 1, 2)
        End Function

        ''' <summary>False when an activity planned for an earlier day of the competence was not done.</summary>
        Public Function CR_f77VerifAtivExecutada(ByVal pCodEmpresa As String, ByVal pCompetencia As Integer, ByVal pNroFilial As Short, ByVal pModulo As Short) As Boolean
            Return Val(fValor("SELECT COUNT(*) FROM SIS_ATIVIDADE WHERE CodEmpresa = ? AND Competencia = ? AND NroModulo = ? AND DataPrevista < CURDATE() AND DataExecucao IS NULL",
                              pCodEmpresa, pCompetencia, pModulo)) = 0
        End Function

        ''' <summary>The report file of model pModelo of document pCodigo (RELDOC_DETAL.rldNomeExterno).</summary>
        Public Function CR_f76GetNomeExtRel(ByVal pCodigo As String, ByVal pModelo As Object) As String
            Return fValor("SELECT rldNomeExterno FROM RELDOC_DETAL WHERE rldCodIdent = ? AND rldCodDetal = ?", pCodigo, pModelo)
        End Function

        ''' <summary>True (and a message) when pSql finds rows that still use the record.</summary>
        Public Function CR_fNaoPodeExcluir(ByVal pSql As String, ByVal pNome As String) As Boolean
            Dim rs As ADODB.Recordset = HSIS.BDConexao.Execute(pSql)
            If rs.EOF Then Return False
            MsgBox(pNome & " em uso: não pode ser excluído(a).", MsgBoxStyle.Critical, "Exclusão")
            Return True
        End Function

        ''' <summary>Fills a list with the company's branches as "nnnn - name"; pTipo 2 starts with "Todas".</summary>
        Public Sub CR_sCarregaFiliais(ByVal pLista As Object, ByVal pTipo As Short)
            Dim rs As ADODB.Recordset = fConsulta("SELECT filNroFilial, filNomeFilial FROM FILIAL WHERE filCodEmpresa = ? AND (filHabilitado = 0 OR filHabilitado IS NULL) ORDER BY filNroFilial", HSIS.CodEmpresa)
            pLista.Clear()
            If pTipo = 2 Then pLista.AddItem("0000 - Todas")
            Do While Not rs.EOF
                pLista.AddItem(oLib.CR_fAjustaDireita(rs.Fields(0).Value, 4, "0") & " - " & rs.Fields(1).Value)
                pLista.ItemData(pLista.NewIndex) = CInt(rs.Fields(0).Value)
                rs.MoveNext()
            Loop
        End Sub

        ''' <summary>Fills a list with the payroll types; with pVincUsr only those of the user's profiles.</summary>
        Public Sub CR_sCarregaTpFolPerfil(ByVal pLista As Object, ByVal pVincUsr As Boolean)
            Dim rs As ADODB.Recordset
            If pVincUsr And HSIS.UsrNivel <> 0 Then
                rs = fConsulta("SELECT DISTINCT T.tflCodFolha, T.tflDenominRotina FROM TIPOFOLHA T, SIS_PERFIL_FOLHA PF, SIS_USUARIO_PERFIL UP WHERE T.tflCodEmpresa = ?" &
                               " AND PF.CodFolha = T.tflCodFolha AND PF.CodPerfil = UP.CodPerfil AND UP.CodUsuario = ? ORDER BY T.tflCodFolha", P_EmpTpFolha, UCase(HSIS.UsrNome))
            Else
                rs = fConsulta("SELECT tflCodFolha, tflDenominRotina FROM TIPOFOLHA WHERE tflCodEmpresa = ? ORDER BY tflCodFolha", P_EmpTpFolha)
            End If
            pLista.Clear()
            Do While Not rs.EOF
                pLista.AddItem(rs.Fields(0).Value & " - " & rs.Fields(1).Value)
                rs.MoveNext()
            Loop
        End Sub

        Public Function CR_fBuscaEmpNome(ByVal pCodEmpresa As Object) As String
            Return fValor("SELECT empRazaoSocial FROM EMPRESA WHERE empCodEmpresa = ?", pCodEmpresa)
        End Function

        Public Function CR_fGetNomeFilial(ByVal pNroFilial As Object) As String
            Return fValor("SELECT filNomeFilial FROM FILIAL WHERE filCodEmpresa = ? AND filNroFilial = ?", IIf(CR_CodEmpresa = "", HSIS.CodEmpresa, CR_CodEmpresa), pNroFilial)
        End Function

        ''' <summary>The CNPJ of a branch (FILIAL.filCGC).</summary>
        Public Function CR_fGetCgcCpfCompleto(ByVal pCodEmpresa As Object, ByVal pNroFilial As Object) As String
            Return fValor("SELECT filCGC FROM FILIAL WHERE filCodEmpresa = ? AND filNroFilial = ?", pCodEmpresa, pNroFilial)
        End Function

        ''' <summary>The CEI (pEspec "2") or else the CNPJ ("1") of a branch into pCgc.</summary>
        Public Function CR_fGetCgcCEICompleto(ByVal pCodEmpresa As Object, ByVal pNroFilial As Object, ByRef pEspec As Object, ByRef pCgc As Object) As Boolean
            Dim rs As ADODB.Recordset = fConsulta("SELECT filCGC, filCEI FROM FILIAL WHERE filCodEmpresa = ? AND filNroFilial = ?", pCodEmpresa, pNroFilial)
            If rs.EOF Then Return False
            If Trim("" & rs.Fields(1).Value) <> "" Then
                pEspec = "2" : pCgc = "" & rs.Fields(1).Value
            Else
                pEspec = "1" : pCgc = "" & rs.Fields(0).Value
            End If
            Return True
        End Function

        Public Function CR_fGetNomeCCusto(ByVal pEmp As Object, ByVal pCod As Object) As String
            Return fValor("SELECT ccuDenominacao FROM CENTRO_CUSTO WHERE ccuCodEmpresa = ? AND ccuCodCentroCusto = ?", pEmp, Trim("" & pCod))
        End Function

        ''' <summary>The result centre that a cost centre reports to (CENTRO_CUSTO.ccuCodCentroResultado).</summary>
        Public Function CR_fGetCResultado(ByVal pEmp As Object, ByVal pCod As Object) As String
            Return fValor("SELECT ccuCodCentroResultado FROM CENTRO_CUSTO WHERE ccuCodEmpresa = ? AND ccuCodCentroCusto = ?", pEmp, Trim("" & pCod))
        End Function

        Public Function CR_f77GetNomeCResultado(ByVal pEmp As Object, ByVal pCod As Object) As String
            Return fValor("SELECT crsDenominacao FROM CENTRO_RESULTADO WHERE crsCodEmpresa = ? AND crsCodCentroResultado = ?", pEmp, Trim("" & pCod))
        End Function

        Public Function CR_fGetjPatrAfetacaoCCusto(ByVal pEmp As Object, ByVal pCod As Object) As String
            Return fValor("SELECT ccuCodPatrAfetacao FROM CENTRO_CUSTO WHERE ccuCodEmpresa = ? AND ccuCodCentroCusto = ?", pEmp, Trim("" & pCod))
        End Function

        Public Function CR_fGetNomeLotacao(ByVal pEmp As Object, ByVal pCod As Object) As String
            Return fValor("SELECT lotDenominacao FROM LOTACAO WHERE lotCodEmpresa = ? AND lotCodLotacao = ?", pEmp, Trim("" & pCod))
        End Function

        ''' <summary>The cost centre of a lotação: the one with the largest share in MAPA_CUSTO.</summary>
        Public Function CR_fGetCodCCusto(ByVal pEmp As Object, ByVal pCodLotacao As Object) As String
            Return fValor("SELECT mapCodCentroCusto FROM MAPA_CUSTO WHERE mapCodEmpresa = ? AND mapCodLotacao = ? ORDER BY mapParticipacao DESC", pEmp, Trim("" & pCodLotacao))
        End Function

        ''' <summary>The lotação that a support cost centre stands for (LOTACAO.lotCodCCustoApoio).</summary>
        Public Function CR_f77GetCodLotacao(ByVal pEmp As Object, ByVal pCCustoApoio As Object) As String
            Return fValor("SELECT lotCodLotacao FROM LOTACAO WHERE lotCodEmpresa = ? AND lotCodCCustoApoio = ?", pEmp, Trim("" & pCCustoApoio))
        End Function

        ''' <summary>The area (code) and section (name) of a lotação; 0 when found.</summary>
        Public Function CR_f77GetCodNomeCadArea(ByVal pEmp As Object, ByVal pCodLotacao As Object, ByRef pArea As Object, ByRef pSecao As Object) As Short
            Dim rs As ADODB.Recordset = fConsulta("SELECT lotCodArea, lotDenominacao FROM LOTACAO WHERE lotCodEmpresa = ? AND lotCodLotacao = ?", pEmp, Trim("" & pCodLotacao))
            If rs.EOF Then Return 1
            pArea = "" & rs.Fields(0).Value
            pSecao = "" & rs.Fields(1).Value
            Return 0
        End Function

        ''' <summary>The labour kind of a lotação into both arguments; 0 when found.</summary>
        Public Function CR_fGetMDOPessoa(ByVal pEmp As Object, ByVal pCodLotacao As Object, ByRef pCodMaoObra As Object, ByRef pPadrao As Object) As Short
            Dim rs As ADODB.Recordset = fConsulta("SELECT lotCodMaoObra FROM LOTACAO WHERE lotCodEmpresa = ? AND lotCodLotacao = ?", pEmp, Trim("" & pCodLotacao))
            pCodMaoObra = If(rs.EOF, "", "" & rs.Fields(0).Value)
            pPadrao = pCodMaoObra
            Return If(rs.EOF, 1, 0)
        End Function

        Public Function CR_f76GetNomeCargo(ByVal pEmp As Object, ByVal pCod As Object) As String
            Return fValor("SELECT crgDenominacao FROM CARGO WHERE crgCodEmpresa = ? AND crgCodCargo = ?", pEmp, Trim("" & pCod))
        End Function

        Public Function CR_fGetNomeFolha(ByVal pEmp As Object, ByVal pCodFolha As Object) As String
            Return fValor("SELECT tflDenominRotina FROM TIPOFOLHA WHERE tflCodEmpresa = ? AND tflCodFolha = ?", pEmp, Trim("" & pCodFolha))
        End Function

        Public Function CR_fGetTipoFolha(ByVal pEmp As Object, ByVal pCodFolha As Object) As Short
            Return Val(fValor("SELECT tflTipoFolha FROM TIPOFOLHA WHERE tflCodEmpresa = ? AND tflCodFolha = ?", pEmp, Trim("" & pCodFolha)))
        End Function

        ''' <summary>Not 0 when the payroll type lets a zero net pay through (TIPOFOLHA.tflLiqZero).</summary>
        Public Function CR_fGetLiqZeroFolha(ByVal pEmp As Object, ByVal pCodFolha As Object) As Short
            Return Val(fValor("SELECT tflLiqZero FROM TIPOFOLHA WHERE tflCodEmpresa = ? AND tflCodFolha = ?", pEmp, Trim("" & pCodFolha)))
        End Function

        Public Function CR_fGetNomePlContas(ByVal pEmp As Object, ByVal pCod As Object) As String
            Return fValor("SELECT tplDenominacao FROM TIPO_PLANO WHERE tplCodEmpresa = ? AND tplCodPlanoContas = ?", pEmp, Trim("" & pCod))
        End Function

        Public Function CR_fGetNomeCtaEstr(ByVal pEmp As Object, ByVal pPlano As Object, ByVal pConta As Object) As String
            Return fValor("SELECT cstDenominacao FROM CONTA_ESTRUTURA WHERE cstCodEmpresa = ? AND cstCodPlanoContas = ? AND cstCodContaEstrutMestra = ?", pEmp, pPlano, pConta)
        End Function

        ''' <summary>The history (pTipo 0, HISTORICO_CONTABIL) or its complement (1, COMPL_HISTORICO).</summary>
        Public Function CR_fGetDescrHistCtbl(ByVal pEmp As Object, ByVal pCod As Object, ByVal pTipo As Short) As String
            If pTipo = 0 Then Return fValor("SELECT hisDenominacao FROM HISTORICO_CONTABIL WHERE hisCodEmpresa = ? AND hisCodHistorico = ?", pEmp, Val("" & pCod))
            Return fValor("SELECT cplComplemento FROM COMPL_HISTORICO WHERE cplCodEmpresa = ? AND cplCodComplHistorico = ?", pEmp, Val("" & pCod))
        End Function

        Public Function CR_fGetNomeGrupo(ByVal pEmp As Object, ByVal pGrupo As Object) As String
            Return fValor("SELECT grpDenominacao FROM GRUPO WHERE grpCodEmpresa = ? AND grpCodGrupo = ?", pEmp, pGrupo)
        End Function

        Public Function CR_fGetNomeSubGrupo(ByVal pEmp As Object, ByVal pGrupo As Object, ByVal pSubGrupo As Object) As String
            Return fValor("SELECT gsgDenomGrupamento FROM GRUPAMENTO WHERE gsgCodEmpresa = ? AND gsgCodGrupo = ? AND gsgCodSubGrupo = ?", pEmp, pGrupo, pSubGrupo)
        End Function

        Public Function CR_fGetRubNome(ByVal pEmp As Object, ByVal pCodRubrica As Object) As String
            Return fValor("SELECT rubDenominacao FROM RUBRICA WHERE rubCodEmpresa = ? AND rubCodigoRubrica = ?", pEmp, pCodRubrica)
        End Function

        ''' <summary>The rubric bound to a general role ("Liquido", "TotProv", "TotDesc": RUBRICA.rubVincGeral).</summary>
        Public Function CR_fGetRubVincGeral(ByVal pEmp As Object, ByVal pVinculo As String) As Short
            Return Val(fValor("SELECT rubCodigoRubrica FROM RUBRICA WHERE rubCodEmpresa = ? AND rubVincGeral = ?", pEmp, pVinculo))
        End Function

        ' A column of the accounting account of a structure account and labour kind (CONTA_CONTABIL).
        Private Function fContaMDO(ByVal pCampo As String, ByVal pEmp As Object, ByVal pPlano As Object, ByVal pConta As Object, ByVal pMaoObra As Object) As String
            Return fValor("SELECT " & pCampo & " FROM CONTA_CONTABIL WHERE ccoCodEmpresa = ? AND ccoCodPlanoContas = ? AND ccoCodContaEstrutMestra = ? AND ccoCaracFuncCodMaoObra = ?",
                          pEmp, pPlano, pConta, Trim("" & pMaoObra))
        End Function

        Public Function CR_fGetContaMDO(ByVal pEmp As Object, ByVal pPlano As Object, ByVal pConta As Object, ByVal pMaoObra As Object) As String
            Return fContaMDO("ccoCodContabilExportado", pEmp, pPlano, pConta, pMaoObra)
        End Function

        Public Function CR_fGetClasseMDO(ByVal pEmp As Object, ByVal pPlano As Object, ByVal pConta As Object, ByVal pMaoObra As Object) As String
            Return fContaMDO("ccoReserva", pEmp, pPlano, pConta, pMaoObra)
        End Function

        Public Function CR_fGetCodHistMDO(ByVal pEmp As Object, ByVal pPlano As Object, ByVal pConta As Object, ByVal pMaoObra As Object) As Short
            Return Val(fContaMDO("ccoCodHistorico", pEmp, pPlano, pConta, pMaoObra))
        End Function

        ''' <summary>The description of a code of characteristic pAssunto (its own table: cadCodDetAssunto, cadDenominacao).</summary>
        Public Function CR_fGetDescrCarac(ByVal pAssunto As String, ByVal pCod As Object) As String
            Return fValor("SELECT cadDenominacao FROM " & fTabela(pAssunto) & " WHERE cadCodDetAssunto = ?", Trim("" & pCod))
        End Function

        ''' <summary>A financial register's name (pTipo 1) or e-mail (3); pTipo 2 an economic index's name.</summary>
        Public Function CR_f77GetDescrFinanc(ByVal pTipo As Short, ByVal pTabela As String, ByVal pCod As Object) As String
            If pTipo = 2 Then Return fValor("SELECT iecDenominacao FROM INDIC_ECONOMICO WHERE iecCodIndicEconomico = ?", Trim("" & pCod))
            Return fValor("SELECT " & IIf(pTipo = 3, "EmailAutorizador", "Denominacao") & " FROM " & fTabela(pTabela) & " WHERE Codigo = ?", Trim("" & pCod))
        End Function

        Public Function CR_fGetNomeProjeto(ByVal pCod As Object) As String
            Return fValor("SELECT prjDenominacao FROM PROJETO WHERE prjCodProjeto = ?", Trim("" & pCod))
        End Function

        Public Function CR_fGetNomeProjetoAtividade(ByVal pProjeto As Object, ByVal pAtividade As Object) As String
            Return fValor("SELECT Denominacao FROM PROJETO_ATIVIDADE WHERE CodProjeto = ? AND CodAtividade = ?", Trim("" & pProjeto), Trim("" & pAtividade))
        End Function

        Public Function CR_fGetNomeProjetoTime(ByVal pCod As Object) As String
            Return fValor("SELECT Denominacao FROM PROJETO_TIME WHERE CodTime = ?", Trim("" & pCod))
        End Function

        Public Function CR_fGetNomeTipoPessoa(ByVal pCod As Object) As String
            Return fValor("SELECT tppDenominacao FROM TIPO_PESSOA WHERE tppCodTipoPessoa = ?", Trim("" & pCod))
        End Function

        ''' <summary>The grouping of the registration numbers of a kind of person (TIPO_PESSOA.tppCodAgrupMatr).</summary>
        Public Function CR_f77GetAgrupMatr(ByVal pTipoPessoa As Object) As String
            Return fValor("SELECT tppCodAgrupMatr FROM TIPO_PESSOA WHERE tppCodTipoPessoa = ?", Trim("" & pTipoPessoa))
        End Function

        ''' <summary>A person's name; CR_retMatricula and CR_retNomePessoa keep the registration and name.</summary>
        Public Function CR_fGetNomePessoa(ByVal pCodPessoa As Object) As String
            Dim rs As ADODB.Recordset = fConsulta("SELECT mteNroMatrExterno, mteNomeExtenso FROM MATRICULA_EXTERNA WHERE mteCodPessoa = ?", pCodPessoa)
            CR_retMatricula = If(rs.EOF, "", "" & rs.Fields(0).Value)
            CR_retNomePessoa = If(rs.EOF, "", "" & rs.Fields(1).Value)
            Return CR_retNomePessoa
        End Function

        ''' <summary>The name of a company's GPS code (GPRS).</summary>
        Public Function CR_fGetNomeGPS(ByVal pCodEmpresa As Object, ByVal pCodGRPS As Object) As String
            Return fValor("SELECT grpDenominacao FROM GPRS WHERE grpCodEmpresa = ? AND grpCodGRPS = ?", pCodEmpresa, pCodGRPS)
        End Function

        ''' <summary>
        ''' The person of a registration number (pMatricula) of a company, in the branch pNroFilial (0:
        ''' any) and registration grouping pAgrupMatr ("": any); -1 when there is none.
        ''' </summary>
        Public Function CR_fGetMatrOuPessoa(ByVal pCodEmpresa As Object, ByVal pNroFilial As Object, ByVal pAgrupMatr As Object, ByVal pCodPessoa As Object, ByVal pMatricula As Object, ByVal pDe As Short, ByVal pPara As Short) As Integer
            Dim s As String = fValor("SELECT mteCodPessoa FROM MATRICULA_EXTERNA WHERE mteCodEmpresa = ? AND mteNroMatrExterno = ?" &
                                     " AND (? = 0 OR mteNroFilial = ?) AND (? = '' OR mteCodAgrupMatr = ?)",
                                     pCodEmpresa, Trim("" & pMatricula), Val("" & pNroFilial), Val("" & pNroFilial), Trim("" & pAgrupMatr), Trim("" & pAgrupMatr))
            Return IIf(s = "", -1, Val(s))
        End Function

        ' A column of a person's row of PESSOA_PESS, "" when there is none.
        Private Function fPessoa(ByVal pCampo As String, ByVal pCodPessoa As Object) As String
            Return fValor("SELECT " & pCampo & " FROM PESSOA_PESS WHERE pesCodPessoa = ?", pCodPessoa)
        End Function

        Public Function CR_fBuscaCPF(ByVal pCodPessoa As Object) As String
            Return fPessoa("pesCPF", pCodPessoa)
        End Function

        Public Function CR_fBuscaPIS(ByVal pCodPessoa As Object) As String
            Return fPessoa("pesPIS", pCodPessoa)
        End Function

        Public Function CR_fGetDtNascim(ByVal pCodPessoa As Object) As String
            Dim s As String = fPessoa("pesDtNascimento", pCodPessoa)
            Return If(s = "", "", Format(oLib.fData(s), "dd/MM/yyyy"))
        End Function

        ''' <summary>0 female, 1 male, -1 unknown (PESSOA_PESS.pesSexo "F"/"M").</summary>
        Public Function CR_fGetSexo(ByVal pCodPessoa As Object) As Short
            Select Case UCase(fPessoa("pesSexo", pCodPessoa))
                Case "F" : Return 0
                Case "M" : Return 1
                Case Else : Return -1
            End Select
        End Function

        ''' <summary>The work card of a person: number, series, issue date and state.</summary>
        Public Function CR_f77BuscaCTPS(ByVal pCodPessoa As Object, ByRef pNro As Object, ByRef pSerie As Object, ByRef pData As Object, ByRef pUF As Object) As Boolean
            Dim rs As ADODB.Recordset = fConsulta("SELECT pesNroCTPS, pesSerieCTPS, pesDtCTPS, pesUFCTPS FROM PESSOA_PESS WHERE pesCodPessoa = ?", pCodPessoa)
            If rs.EOF Then Return False
            pNro = "" & rs.Fields(0).Value : pSerie = "" & rs.Fields(1).Value
            pData = "" & rs.Fields(2).Value : pUF = "" & rs.Fields(3).Value
            Return True
        End Function

        ''' <summary>The bank account a person is paid into: bank, agency, account, digit and holder.</summary>
        Public Function CR_f77BuscaDadosBancarios(ByVal pCodPessoa As Object, ByRef pBanco As Object, ByRef pAgencia As Object, ByRef pConta As Object, ByRef pDigito As Object, ByRef pTitular As Object) As Boolean
            Dim rs As ADODB.Recordset = fConsulta("SELECT pfuCodBancoPgto, pfuCodAgenciaPgto, pfuNroCCorrente, pfuNroDigCCorrente FROM PESSOA_FUNC WHERE pfuCodPessoa = ?", pCodPessoa)
            If rs.EOF Then Return False
            pBanco = "" & rs.Fields(0).Value : pAgencia = "" & rs.Fields(1).Value
            pConta = "" & rs.Fields(2).Value : pDigito = "" & rs.Fields(3).Value
            pTitular = CR_fGetNomePessoa(pCodPessoa)
            Return True
        End Function

        ''' <summary>A person's user-defined field pNroCampo (SIS_CAMPO_USUARIO); 0 when found.</summary>
        Public Function CR_fGetCampoUsuario(ByVal pCodPessoa As Object, ByVal pNroCampo As Integer, ByRef pValor As Object) As Short
            Dim rs As ADODB.Recordset = fConsulta("SELECT Valor FROM SIS_CAMPO_USUARIO WHERE CodPessoa = ? AND NroCampo = ?", pCodPessoa, pNroCampo)
            pValor = If(rs.EOF, "", "" & rs.Fields(0).Value)
            Return If(rs.EOF, 1, 0)
        End Function

        ''' <summary>The last situation of a person (MATRICULA_EXTERNA.mteUltSituacao) as "01"; also reads his name.</summary>
        Public Function CR_fGetUltSitPessoa(ByVal pCodPessoa As Object) As String
            CR_fGetNomePessoa(pCodPessoa)
            Return oLib.CR_fAjustaDireita(fValor("SELECT mteUltSituacao FROM MATRICULA_EXTERNA WHERE mteCodPessoa = ?", pCodPessoa), 2, "0")
        End Function

        ''' <summary>The situation of a person at a date (HIST_SITUACAO), with its occurrence and dates.</summary>
        Public Function CR_f77GetSitPessoa(ByVal pCodPessoa As Object, ByVal pCompet As Object, ByVal pData As Object, ByRef pOcorr As Object, ByRef pDtIni As Object, ByRef pDtFim As Object) As String
            Dim rs As ADODB.Recordset = fConsulta("SELECT hsiCodSituacao, hsiCodOcorrencia, hsiDataInicio, hsiDataFim FROM HIST_SITUACAO WHERE hsiCodPessoa = ? AND hsiDataInicio <= ? ORDER BY hsiDataInicio DESC",
                                                  pCodPessoa, oLib.fData(pData).ToString("yyyy-MM-dd"))
            If rs.EOF Then Return ""
            pOcorr = "" & rs.Fields(1).Value : pDtIni = "" & rs.Fields(2).Value : pDtFim = "" & rs.Fields(3).Value
            Return "" & rs.Fields(0).Value
        End Function

        ''' <summary>The GFIP occurrence of a person at the start (pTipo 0) or end of a period (HIST_COD_GFIP.hcgReserva).</summary>
        Public Function CR_fGetCodOcorrGFIP(ByVal pCodPessoa As Object, ByVal pDtIni As Object, ByVal pDtFim As Object, ByRef pDescr As Object, ByVal pTipo As Short) As Boolean
            Dim rs As ADODB.Recordset = fConsulta("SELECT hcgReserva FROM HIST_COD_GFIP WHERE hcgCodPessoa = ? AND hcgDataCodigo <= ? ORDER BY hcgDataCodigo DESC",
                                                  pCodPessoa, oLib.fData(IIf(pTipo = 0, pDtIni, pDtFim)).ToString("yyyy-MM-dd"))
            pDescr = If(rs.EOF, "", Trim("" & rs.Fields(0).Value))
            Return pDescr <> ""
        End Function

        ''' <summary>The vacation window of a vacation payroll: its own vigência.</summary>
        Public Function CR_f77BuscaPAqsProgFer(ByVal pCodPessoa As Object, ByVal pCompet As Object, ByVal pDtIni As Object, ByVal pDtFim As Object, ByRef pIni As Object, ByRef pFim As Object) As Boolean
            pIni = pDtIni
            pFim = pDtFim
            Return True
        End Function

        ''' <summary>
        ''' The open vacation acquisition period of a person (PESSOA_FIS_FUNC.pffPerAquisitivo): its
        ''' start, and the months from it to the competence, for the characteristic and the net.
        ''' </summary>
        Public Function CR_f77BuscaPAqsSelResc(ByVal pCodPessoa As Object, ByVal pCompet As Object, ByRef pIni As Object, ByRef pMeses As Object, ByRef pMesesLiq As Object) As Boolean
            Dim s As String = fValor("SELECT pffPerAquisitivo FROM PESSOA_FIS_FUNC WHERE pffCodPessoa = ?", pCodPessoa)
            pMeses = 0 : pMesesLiq = 0
            If s = "" Then Return False
            pIni = oLib.fData(s)
            Dim dCompet As New Date(CInt(pCompet) \ 100, CInt(pCompet) Mod 100, 1)
            pMeses = Math.Max(0, DateDiff(DateInterval.Month, CDate(pIni), dCompet) + 1)
            pMesesLiq = pMeses
            Return True
        End Function

        ''' <summary>
        ''' The due date of a title: the date moved by its days of float, back when pSinal is 1 (the
        ''' species' "- (Negativo)"), then off a weekend: forward to Monday when pPagto is 1
        ''' ("Posterga"), back to Friday when it is 0 ("Antecipa").
        ''' </summary>
        Public Sub CR_f77AjustaVectoTitulo(ByVal pCalend As Object, ByVal pData As Object, ByVal pDias As Object, ByVal pSinal As Object, ByVal pPagto As Object, ByRef pVencto As Object)
            Dim d As Date = oLib.fData(pData).AddDays(IIf(Val("" & pSinal) = 1, -1, 1) * Val("" & pDias))
            Do While d.DayOfWeek = DayOfWeek.Saturday Or d.DayOfWeek = DayOfWeek.Sunday
                d = d.AddDays(IIf(Val("" & pPagto) = 1, 1, -1))
            Loop
            pVencto = Format(d, "dd/MM/yyyy")
        End Sub

    End Class



    ''' <summary>The progress window of long processes: a title, a message and a bar from 0 to 100.</summary>
    Public Class CRProgresso
        Public CR_iAtivaGlobal As Boolean
        Public CR_iPermiteInterromper As Boolean
        Public CR_iTituloJanela As String = ""
        Public CR_iTituloProcesso As String = ""
        Private mJanela As Form
        Private mMensagem As Label
        Private mBarra As ProgressBar

        ''' <summary>Shows (opening it when needed) the window with the message and the percentage.</summary>
        Public Function CR_SetProgresso(ByVal pMensagem As String, ByVal pPercentual As Object) As Boolean
            If mJanela Is Nothing OrElse mJanela.IsDisposed Then
                mJanela = New Form With {.FormBorderStyle = FormBorderStyle.FixedDialog, .ControlBox = False, .ShowInTaskbar = False,
                                         .StartPosition = FormStartPosition.CenterScreen, .Width = 420, .Height = 130}
                mMensagem = New Label With {.Left = 12, .Top = 12, .Width = 380}
                mBarra = New ProgressBar With {.Left = 12, .Top = 44, .Width = 380, .Minimum = 0, .Maximum = 100}
                mJanela.Controls.Add(mMensagem)
                mJanela.Controls.Add(mBarra)
                mJanela.Show()
            End If
            mJanela.Text = IIf(CR_iTituloJanela = "", CR_iTituloProcesso, CR_iTituloJanela)
            mMensagem.Text = CR_iTituloProcesso & " " & pMensagem
            mBarra.Value = Math.Max(0, Math.Min(100, CInt(Val("" & pPercentual))))
            Application.DoEvents()
            Return True
        End Function

        Public Sub CR_Termina()
            If Not mJanela Is Nothing Then mJanela.Close()
            mJanela = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Sign-in stand-in: there is no password server. The user is the one signed in from the
    ''' settings, read again from SIS_USUARIO (after a lock, once he answers a prompt); changing the
    ''' password is not offered.
    ''' </summary>
    Public Module oLogin

        Public Function CR_LoginInterno(ByVal pUsuario As String) As CRLgnMgr80.CRPerfil
            Dim rs As ADODB.Recordset = fConsulta("SELECT Codigo, Nivel, NomeNivel, PrivilegioNivel FROM SIS_USUARIO WHERE Codigo = ?", UCase(pUsuario))
            If rs.EOF Then Return Nothing
            Return New CRLgnMgr80.CRPerfil With {.CR_UserID = "" & rs.Fields(0).Value, .CR_UserNivel = Val("" & rs.Fields(1).Value),
                                                 .CR_UserNomeNivel = "" & rs.Fields(2).Value, .CR_UserPrivilegioNivel = "" & rs.Fields(3).Value}
        End Function

        Private mPedindo As Boolean

        ''' <summary>
        ''' The sign-in after a lock: a modal prompt naming the user; OK signs him in as CR_LoginInterno
        ''' does, Cancel returns Nothing. A call while the prompt is open (the lock's timer keeps
        ''' ticking) returns Nothing.
        ''' </summary>
        Public Function CR_LoginInternoFlexivel(ByVal pUsuario As String) As CRLgnMgr80.CRPerfil
            If mPedindo Then Return Nothing
            mPedindo = True
            Try
                Using f As New Form With {.Text = "Desbloqueio do Módulo", .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen,
                                          .MinimizeBox = False, .MaximizeBox = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
                    Dim lbl As New Label With {.Text = "Usuário: " & UCase(pUsuario), .AutoSize = True, .Left = 8, .Top = 8}
                    Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Left = 8, .Top = 36}
                    Dim cancela As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Left = ok.Right + 8, .Top = 36}
                    f.Controls.AddRange({lbl, ok, cancela})
                    f.AcceptButton = ok
                    f.CancelButton = cancela
                    If f.ShowDialog() <> DialogResult.OK Then Return Nothing
                End Using
            Finally
                mPedindo = False
            End Try
            Return CR_LoginInterno(pUsuario)
        End Function

        Public Function CR_TrocaSenha(ByVal pUsuario As String) As Boolean
            MsgBox("A senha do usuário " & pUsuario & " não é mantida por este programa.", MsgBoxStyle.Information, "Troca de Senha")
            Return False
        End Function
    End Module

    ''' <summary>
    ''' Registry stand-in: the values go to a settings file (ZentaRia.reg.txt in the user's
    ''' application data folder), one "key\name=value" a line, instead of the Windows registry.
    ''' </summary>
    Public Class CRRegistry
        Public CR_HKEY As Integer
        Public CR_PermanentKey As String = ""
        Public CR_SubKey As String = ""

        Public Sub CR_GravaValor(ByVal pSecao As String, ByVal pNome As String, ByVal pValor As String)
            Dim sArquivo As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ZentaRia.reg.txt")
            Dim sChave As String = CR_HKEY & "\" & CR_PermanentKey & "\" & CR_SubKey & "\" & pSecao & "\" & pNome & "="
            Dim lLinhas As New List(Of String)
            If IO.File.Exists(sArquivo) Then lLinhas.AddRange(IO.File.ReadAllLines(sArquivo))
            lLinhas.RemoveAll(Function(l) l.StartsWith(sChave))
            lLinhas.Add(sChave & pValor)
            IO.File.WriteAllLines(sArquivo, lLinhas)
        End Sub
    End Class

    ''' <summary>The calendar: a small dialog to pick a date.</summary>
    Public Module oCalend
        ''' <summary>The chosen date, or Nothing when cancelled; pData is the date it opens on.</summary>
        Public Function CR_GetData(ByVal pData As String) As Object
            Using f As New Form With {.Text = "Calendário", .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen,
                                      .MinimizeBox = False, .MaximizeBox = False, .AutoSize = True}
                Dim cal As New MonthCalendar With {.MaxSelectionCount = 1}
                If IsDate(pData) Then cal.SetDate(CDate(pData))
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Top = cal.Height + 8, .Left = 8}
                f.Controls.Add(cal)
                f.Controls.Add(ok)
                f.AcceptButton = ok
                If f.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return cal.SelectionStart.Date
            End Using
        End Function
    End Module


End Namespace
