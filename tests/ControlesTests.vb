' The security manager's privileges behind the menus, and the payroll module's rubrica groups
' that a chart of accounts' duplication copies.

Public Class ControlesTests

    Private ReadOnly mCnx As ADODB.Connection

    Public Sub New()
        AbreSessao()
        ' The forms take their icon from the main window, as the program's start gives it them.
        If Not TypeOf CR77LibView.FMDI Is ZentaRia.MDIZentaRia Then CR77LibView.CR_s76SetMDI(New ZentaRia.MDIZentaRia)
        mCnx = CR77LibLogin.HSIS.BDConexao
    End Sub

    <Fact>
    Public Sub DuplicatingAPlanCopiesItsRubricaGroup()
        Dim e As String = CR77Lib.P_EmpRubrica, p As String = CR77Lib.P_EmpPlnContbl
        Dim sLimpa() As String = {"DELETE FROM TIPO_PLANO WHERE tplCodPlanoContas IN ('T8', 'T9')", "DELETE FROM GRUPO WHERE grpCodGrupo IN (81, 82)",
            "DELETE FROM GRUPAMENTO WHERE gsgCodGrupo IN (81, 82)", "DELETE FROM GRUPAMENTO_RUBRICA WHERE grrCodGrupo IN (81, 82)"}
        For Each sSql In sLimpa
            mCnx.Execute(sSql)
        Next
        mCnx.Execute("INSERT INTO TIPO_PLANO (tplCodEmpresa, tplCodPlanoContas, tplDenominacao, tplHabilitado, tplPlanoPermanente) VALUES ('" & p & "', 'T8', 'Origem', 0, 0)")
        mCnx.Execute("INSERT INTO GRUPO (grpCodEmpresa, grpCodGrupo, grpDenominacao) VALUES ('" & e & "', 81, 'Grupo Origem')")
        mCnx.Execute("INSERT INTO GRUPAMENTO (gsgCodEmpresa, gsgCodGrupo, gsgCodSubGrupo, gsgCodGrupamento, gsgDenomGrupamento) VALUES ('" & e & "', 81, 1, 'A', 'Sub A'), ('" & e & "', 81, 2, 'B', 'Sub B')")
        mCnx.Execute("INSERT INTO GRUPAMENTO_RUBRICA (grrCodEmpresa, grrCodGrupo, grrCodSubGrupo, grrCodigoRubrica, grrReferValor, grrFatorMultipl, grrFatorDivisao) VALUES ('" & e & "', 81, 1, 100, 1, 1.5, 2), ('" & e & "', 81, 2, 200, 0, 1, 1)")
        Dim f As New ZentaRia.f77TipoPlanoContaNew
        f.Show()
        f.SSTab1.Tab = 1
        f.txCodPlanoOrigem.Text = "T8" : f.txCodPlanoDestino.Text = "T9" : f.txDenomPlanoDestino.Text = "Destino"
        f.txCodGrupoOrigem.Text = "81" : f.txCodGrupoDestino.Text = "82" : f.txDenomGrupoDestino.Text = "Grupo Destino"
        Responde(System.Windows.Forms.DialogResult.Yes)
        f.cmdDuplicacao.PerformClick()
        Try
            Assert.Equal({"Confirmação Operação"}, Dialogos)
            ' The group, its groupings and their rubricas stand again under the new group.
            Assert.Equal("Grupo Destino", mCnx.Execute("SELECT grpDenominacao FROM GRUPO WHERE grpCodGrupo = 82").Fields(0).Value)
            Assert.Equal(2, CInt(mCnx.Execute("SELECT COUNT(*) FROM GRUPAMENTO WHERE gsgCodGrupo = 82 AND gsgDenomGrupamento LIKE 'Sub %'").Fields(0).Value))
            Assert.Equal(2.5, CDbl(mCnx.Execute("SELECT SUM(grrFatorMultipl) FROM GRUPAMENTO_RUBRICA WHERE grrCodGrupo = 82").Fields(0).Value))
        Finally
            f.Close()
            For Each sSql In sLimpa
                mCnx.Execute(sSql)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub IndividualPrivilegesDisableTheMenusOrTheModule()
        ' A main window of its own, and the session's user and privileges back afterwards.
        Dim oMDI As Object = CR77LibView.FMDI, oPriv = ZentaRia.CTLib.PE_Priv
        Dim m As New ZentaRia.MDIZentaRia
        CR77LibView.CR_s76SetMDI(m)
        Dim iNivel = CR77LibLogin.HSIS.UsrNivel, sUsuario = CR77LibLogin.HSIS.UsrNome, sPriv = CR77LibLogin.HSIS.UsrPrivilegioNivel
        CR77LibLogin.HSIS.UsrNivel = 1
        CR77LibLogin.HSIS.UsrNome = "TESTEPRIV"
        CR77LibLogin.HSIS.UsrPrivilegioNivel = "11111111"
        Dim sModulo As String = CR77LibLogin.HSIS.NroModulo
        mCnx.Execute("INSERT INTO SIS_RECURSO_USUARIO VALUES ('TESTEPRIV', " & sModulo & ", 'HSTCONTA', '00000000'), ('TESTEPRIV', " & sModulo & ", 'CPLHIST', '10000000')")
        Try
            ' Histories have no privilege, complements one: only the first menu goes off; the plan
            ' of accounts keeps the level's privilege.
            Assert.True(ZentaRia.CTLib.CT_fVerificaAcesso())
            Assert.False(m.mnuCadOpc(1).Enabled)
            Assert.True(m.mnuCadOpc(2).Enabled)
            Assert.True(m.mnuCadOpc(0).Enabled)
            Assert.Equal("10000000", ZentaRia.CTLib.PE_Priv.ComplHist)
            ' No privilege on the module itself refuses it.
            mCnx.Execute("INSERT INTO SIS_RECURSO_USUARIO VALUES ('TESTEPRIV', " & sModulo & ", '', '00000000')")
            Assert.False(ZentaRia.CTLib.CT_fVerificaAcesso())
        Finally
            mCnx.Execute("DELETE FROM SIS_RECURSO_USUARIO WHERE CodUsuario = 'TESTEPRIV'")
            CR77LibLogin.HSIS.UsrNivel = iNivel
            CR77LibLogin.HSIS.UsrNome = sUsuario
            CR77LibLogin.HSIS.UsrPrivilegioNivel = sPriv
            ZentaRia.CTLib.PE_Priv = oPriv
            CR77LibView.CR_s76SetMDI(oMDI)
            m.Dispose()
        End Try
    End Sub

End Class
