' The vendor framework's stand-ins as the program calls them: formatting and parsing, SQL markers,
' privilege rules, and lookups on rows that the test inserts into the test database.
Imports CR77Lib

Public Class FrameworkTests
    Implements IDisposable

    ' The session's values that the tests change, given back when each test ends.
    Private ReadOnly mCodEmpresa As String = CR77LibLogin.HSIS.CodEmpresa
    Private ReadOnly mUsrNome As String = CR77LibLogin.HSIS.UsrNome
    Private ReadOnly mUsrNivel As Short = CR77LibLogin.HSIS.UsrNivel
    Private ReadOnly mCultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        If CR77LibLogin.HSIS.BDConexao Is Nothing OrElse CR77LibLogin.HSIS.BDConexao.State = 0 Then
            CR77LibLogin.HSIS.BDConexao = New ADODB.Connection
            CR77LibLogin.HSIS.BDConexao.Open("Server=127.0.0.1;Port=3306;User ID=zentaria;Password=zentaria;Database=" & If(Environment.GetEnvironmentVariable("ZENTARIA_BD"), "zentaria_test"))
        End If
        CR77LibLogin.HSIS.CodEmpresa = "9T1"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        With CR77LibLogin.HSIS.BDConexao
            .Execute("DELETE FROM FILIAL WHERE filCodEmpresa = '9T1'")
            .Execute("DELETE FROM MATRICULA_EXTERNA WHERE mteCodEmpresa = '9T1'")
            .Execute("DELETE FROM SIS_PERFIL_FILIAL WHERE CodEmpresa = '9T1'")
            .Execute("DELETE FROM SIS_USUARIO_PERFIL WHERE CodUsuario = 'T9USR'")
            .Execute("DELETE FROM SIS_OPCAO_MODULO WHERE NroModulo = 99")
        End With
        CR77LibLogin.HSIS.CodEmpresa = mCodEmpresa
        CR77LibLogin.HSIS.UsrNome = mUsrNome
        CR77LibLogin.HSIS.UsrNivel = mUsrNivel
        oModObj.CR_CodEmpresa = mCodEmpresa
        Threading.Thread.CurrentThread.CurrentCulture = mCultura
    End Sub

    <Fact>
    Public Sub DatesAndCompetencesBecomeSqlLiteralsAndNumbers()
        Assert.Equal("'2024-02-29'", oLib.CR_FormatData("29/02/2024", 3))
        Assert.Equal("'2024-02-29'", oLib.CR_FormatDataEdit(New Date(2024, 2, 29, 10, 30, 0), 3, ""))
        Assert.Equal("NULL", oLib.CR_FormatData("", 3))
        Assert.Equal(29, oLib.CR_fUltimoDiaMes(2, 2024))
        Assert.Equal(0, oLib.CR_fValidaCompetencia("03/2024"))
        Assert.Equal(0, oLib.CR_fValidaCompetencia("202403"))
        Assert.Equal(1, oLib.CR_fValidaCompetencia("13/2024"))
        Assert.Equal(1, oLib.CR_fValidaCompetencia("  /    "))
        Assert.Equal(New Date(2024, 3, 1), oLib.CR_fExtendCompetencia("03/2024"))
    End Sub

    <Fact>
    Public Sub ValuesAndTextsAreFormattedAndParsedBack()
        Assert.Equal("1,234.50", oLib.CR_fFormataValor(1234.5))
        Assert.Equal("1234.5", oLib.CR_DesformatVlr("1,234.50"))
        Assert.Equal(0.02, oLib.CR_fTrunca(0.025, 2))
        Assert.Equal(-1.23, oLib.CR_fTrunca(-1.239, 2))
        Assert.Equal("0007", oLib.CR_fAjustaDireita(7, 4, "0"))
        Assert.Equal("ACAO SAO JOSE", oLib.CR_fEliminaAcentos("Ação São José", True))
        Assert.Equal("D''Ávila", oLib.CR_fCheckTexto("D'Ávila"))
        Assert.Equal(1, CR_fCaracFolhaNum(CR_fCaracFolhaLit(1, 1), 1))
        Assert.Equal(0, CR_fCaracFolhaNum(CR_fCaracFolhaLit(0, 1), 1))
    End Sub

    <Fact>
    Public Sub MarkersBecomeQuotedTextAndNumbers()
        Assert.True(oSQL.CR_Traduz("SELECT * FROM T WHERE A =$[O'Neil] AND B = %12 AND C = % AND D LIKE '%x%'", False))
        Assert.Equal("SELECT * FROM T WHERE A ='O''Neil' AND B = 12 AND C = NULL AND D LIKE '%x%'", oSQL.CR_SQLGerado)
        Assert.True(oSQL.CR_Traduz("VALUES (%5,%-1.5,$[a]b],$[c])", False))
        Assert.Equal("VALUES (5,-1.5,'a]b','c')", oSQL.CR_SQLGerado)
        Assert.True(oSQL.CR_Traduz("WHERE D = @1/3/2024 AND E = @01/03/2024 10:30 AND F = @", False))
        Assert.Equal("WHERE D = '2024-03-01' AND E = '2024-03-01 10:30' AND F = NULL", oSQL.CR_SQLGerado)
        Assert.False(oSQL.CR_Traduz("WHERE A = $[aberto", False))
        Assert.NotEqual("", oSQL.CR_MsgErro)
    End Sub

    <Fact>
    Public Sub PrivilegesFollowTheUsersFlags()
        CR77LibLogin.HSIS.UsrNivel = 0
        Assert.True(CR_f76ChecaUsrPriv("", 1, 1))
        CR77LibLogin.HSIS.UsrNivel = 1
        Assert.True(CR_f76ChecaUsrPriv("0100", CR_PvNead, 1))
        Assert.False(CR_f76ChecaUsrPriv("0000", CR_PvNead, 1))
        Assert.False(CR_f76ChecaUsrPriv("", CR_PvNead, 1))
        Assert.True(CR_f76ChecaUsrPriv("1111", CR_PvFull, 1))
        Assert.False(CR_f76ChecaUsrPriv("1101", CR_PvFull, 1))
        Assert.True(CR_f76ChecaUsrPriv("0100", 2, 1))
        Assert.False(CR_f76ChecaUsrPriv("0100", 3, 1))
    End Sub

    <Fact>
    Public Sub LookupsReadTheRowsOfTheirTables()
        With CR77LibLogin.HSIS.BDConexao
            .Execute("INSERT INTO FILIAL (filCodEmpresa, filNroFilial, filNomeFilial, filHabilitado) VALUES ('9T1', 3, 'Filial Três', 0)")
            .Execute("INSERT INTO MATRICULA_EXTERNA (mteCodEmpresa, mteNroFilial, mteCodPessoa, mteNroMatrExterno, mteNomeExtenso) VALUES ('9T1', 3, 987654, 'M-77', 'Maria d''Ávila')")
        End With
        oModObj.CR_CodEmpresa = "9T1"
        Assert.Equal("Filial Três", oModObj.CR_fGetNomeFilial(3))
        Assert.Equal("", oModObj.CR_fGetNomeFilial(4))
        Assert.Equal("Maria d'Ávila", oModObj.CR_fGetNomePessoa(987654))
        Assert.Equal("M-77", oModObj.CR_retMatricula)
        Assert.Equal(987654, oModObj.CR_fGetMatrOuPessoa("9T1", 0, "", 0, "M-77", 1, 2))
        Assert.Equal("", oModObj.CR_fGetNomePessoa(987655))
        Assert.Equal("", oModObj.CR_retMatricula)
    End Sub


    <Fact>
    Public Sub RestrictionsColumnsAndOptionsComeFromTheDatabase()
        With CR77LibLogin.HSIS.BDConexao
            .Execute("INSERT INTO SIS_USUARIO_PERFIL (CodUsuario, CodPerfil) VALUES ('T9USR', 'T9P')")
            .Execute("INSERT INTO SIS_PERFIL_FILIAL (CodPerfil, CodEmpresa, NroFilial) VALUES ('T9P', '9T1', 2), ('T9P', '9T1', 5)")
            .Execute("INSERT INTO SIS_OPCAO_MODULO (NroModulo, NroOpcao, Valor) VALUES (99, 1, '2')")
        End With
        CR77LibLogin.HSIS.UsrNome = "t9usr"
        CR77LibLogin.HSIS.UsrNivel = 1
        Assert.Equal(" AND F IN (2,5)", CR_GetSqlAplRestricao("9T1", "F", "", 2))
        Assert.Equal("", CR_GetSqlAplRestricao("9T1", "F", "", 1))
        CR77LibLogin.HSIS.UsrNivel = 0
        Assert.Equal("", CR_GetSqlAplRestricao("9T1", "F", "", 2))
        Assert.True(oModObj.CR_f77ExisteColunaTabela("FILIAL", "*"))
        Assert.True(oModObj.CR_f77ExisteColunaTabela("FILIAL", "FILNOMEFILIAL"))
        Assert.False(oModObj.CR_f77ExisteColunaTabela("FILIAL", "filNaoHa"))
        Dim sValor As String = "x"
        Assert.True(oFAD.CR_fGetOpcaoModulo(99, 1, sValor))
        Assert.Equal("2", sValor)
        Assert.False(oFAD.CR_fGetOpcaoModulo(99, 2, sValor))
        Assert.Equal("", sValor)
    End Sub

End Class
