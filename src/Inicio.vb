''' <summary>
''' The program's start: settings, the session's connection, the signed-in user, then the main window.
''' </summary>
Public Module Inicio

    Public Sub Main()
        System.Windows.Forms.Application.AddMessageFilter(New FiltroEntrada)
        If Not fAbreSessao() Then Exit Sub
        System.Windows.Forms.Application.Run(My.Forms.MDIZentaRia)
    End Sub

    ''' <summary>
    ''' Opens HSIS.BDConexao on the settings in App.config (pBanco, when given, replaces BancoDados),
    ''' sets the database class and the customisation code, and lets the sign-in sign in the module's user.
    ''' </summary>
    Public Function fAbreSessao(Optional pBanco As String = "") As Boolean
        Dim oCfg = System.Configuration.ConfigurationManager.AppSettings
        Dim oLgn As CRLgnMgr80.CRPerfil

        On Error GoTo L0
        If oCfg("Cultura") <> "" Then
            System.Globalization.CultureInfo.DefaultThreadCurrentCulture = New System.Globalization.CultureInfo(oCfg("Cultura"))
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.DefaultThreadCurrentCulture
        End If
        If pBanco = "" Then pBanco = oCfg("BancoDados")
        HSIS.BDConexao = New ADODB.Connection
        HSIS.BDConexao.Open("Server=" & oCfg("Servidor") & ";Port=" & oCfg("Porta") & ";Database=" & pBanco & ";User ID=" & oCfg("Usuario") & ";Password=" & oCfg("Senha"))
        HSIS.BDClasse = CShort(oCfg("ClasseBD"))
        ' The installation's customisation: global parameter 6, as the main window reads it.
        HSIS.CustomID = UCase(oModObj.CR_fGetParamGlobal(6))

        oLgn = oLogin.CR_LoginInterno(oCfg("UsuarioModulo"))
        If oLgn Is Nothing OrElse oLgn.CR_UserID = "" Then Return False
        HSIS.UsrNivel = oLgn.CR_UserNivel
        HSIS.UsrNome = oLgn.CR_UserID
        HSIS.UsrNomeNivel = oLgn.CR_UserNomeNivel
        HSIS.UsrPrivilegioNivel = oLgn.CR_UserPrivilegioNivel
        Return True

L0:
        oErr.CR_TrataErros(Err.Number, Err.Description, 0, "Abertura da Sessão")
        Return False
    End Function

End Module
