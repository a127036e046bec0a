Imports CR77LibLogin

''' <summary>
''' The installation's customisation code, global parameter 6 in the database: the session takes it
''' when it opens, and the main window's Integração Financeira opens the forms of that code.
''' </summary>
Public Class CustomizacaoTests
    Implements IDisposable

    Public Sub New()
        AbreSessao()
        Responde(System.Windows.Forms.DialogResult.OK)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The screens close as the user closes them (the generation's Unload ends its process); the
        ' main window, opened first, goes last.
        Responde(System.Windows.Forms.DialogResult.Yes)
        Dim lForms As New List(Of System.Windows.Forms.Form)(System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form))
        lForms.Reverse()
        For Each f In lForms
            If TypeOf f Is ZentaRia.MDIZentaRia Then f.Dispose() Else f.Close()
        Next
        Consulta("DELETE FROM SIS_PARAM_GEF WHERE TipoGEF = 0 AND NroParam = 6")
        Assert.True(ZentaRia.Inicio.fAbreSessao(Environ("ZENTARIA_BD")))
    End Sub

    ''' <summary>Sets the code in the database, opens the session as the start does and clicks Integração Financeira › pIndice.</summary>
    Private Function fAbreMenu(ByVal pCodigo As String, ByVal pIndice As Short) As Object
        Consulta("DELETE FROM SIS_PARAM_GEF WHERE TipoGEF = 0 AND NroParam = 6")
        Consulta("INSERT INTO SIS_PARAM_GEF (TipoGEF, CodEmpresa, NroFilial, NroParam, Valor) VALUES (0, '', 0, 6, ?)", pCodigo)
        Assert.True(ZentaRia.Inicio.fAbreSessao(Environ("ZENTARIA_BD")))
        Dim m = ZentaRia.My.MyProject.Forms.MDIZentaRia
        If Not m.Visible Then m.Show()
        m.mnuIntFin(pIndice).PerformClick()
        Return m.ActiveMdiChild
    End Function

    <Fact>
    Public Sub OCodigoDoBancoEscolheAsTelasDaIntegracao()
        Assert.Equal("f77GeraIntegracaoCPagarNew", fAbreMenu("cst0060", 0).Name)
        Assert.Equal("CST0060", HSIS.CustomID)
        Dim f = fAbreMenu("CST0060", 1)
        Assert.Equal("f77MovimentoFinHeaderNew", f.Name)
        Assert.True(f.cmdDePara.Visible)
    End Sub

    ''' <summary>A branch's mapping is stored under company;branch, and editing it keeps that key.</summary>
    <Fact>
    Public Sub EditaOMapeamentoDeUmaFilial()
        Consulta("DELETE FROM CST_DEPARA WHERE TipoDePara = 'FILIAL'")
        Consulta("INSERT INTO CST_DEPARA (TipoDePara, CodHumanus, DenHumanus, CodDestino, DenDestino) VALUES ('FILIAL', ?, 'Matriz', 'DF1', 'Filial 1')", HSIS.CodEmpresa & ";1")
        fAbreMenu("CST0060", 1).cmdDePara.PerformClick()
        Dim d = ZentaRia.My.MyProject.Forms.frmCadDePara
        For i = 0 To d.cmbTipoDePara.ListCount - 1
            If d.cmbTipoDePara.List(i).StartsWith("FILIAL ") Then d.cmbTipoDePara.ListIndex = i
        Next
        d.msfDados.Row = 1
        d.GetType().GetMethod("msfDados_DblClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(d, Nothing)
        d.txtCodDestino.Text = "DF2"
        d.CRTBAR1.CR_ClicaBotao(CRToolBar80.crEnumTBBotoes.TB_SALVA)
        Assert.Equal("DF2", Consulta("SELECT CodDestino FROM CST_DEPARA WHERE TipoDePara = 'FILIAL' AND CodHumanus = ?", HSIS.CodEmpresa & ";1").Fields(0).Value)
        Assert.Empty(Dialogos)
    End Sub

End Class
