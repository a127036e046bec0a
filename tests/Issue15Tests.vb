''' <summary>
''' Issue 15: the classes that no screen opens, called as a caller would, round-tripping a row.
''' </summary>
Public Class Issue15Tests

    Private Function fIndice() As ZentaRia.o77IndiceFator
        Dim o As New ZentaRia.o77IndiceFator
        o.BD = CR77LibLogin.HSIS.BDConexao
        o.TipoBanco = CR77LibLogin.HSIS.BDClasse
        o.CodIndicEconomico = "IGPM"
        Return o
    End Function

    <Fact>
    Public Sub IndiceFatorGravaLeEExclui()
        AbreSessao()
        Dim o = fIndice()
        o.DtInicVigencia = "01/03/2024"
        o.ValorIndice = 1.25
        o.FatorMultiplicacao = 2
        o.FatorDivisao = 4
        o.Reserva = "R"
        o.Salva(1)
        Assert.Equal(0, o.Retorno)
        ' A second insert of the same index and date is refused, and an update of a missing one.
        o.Salva(1)
        Assert.Equal(15, o.Retorno)

        Dim l = fIndice()
        l.dtInicio = "01/03/2024"
        l.MontaSet()
        Assert.Equal(0, l.Retorno)
        Assert.Equal(1.25, l.ValorIndice)
        Assert.Equal(4.0, l.FatorDivisao)
        Assert.Equal("R", l.Reserva)

        o.Exclui()
        l.MontaSet()
        Assert.Equal(1, l.Retorno)
        o.Salva(0)
        Assert.Equal(45, o.Retorno)
    End Sub

    <Fact>
    Public Sub ConfigB1GravaComSenhaCifradaELe()
        AbreSessao()
        Dim o As New ZentaRia.o77ConfigB1
        o.BDConexao = CR77LibLogin.HSIS.BDConexao
        o.BDClasse = CR77LibLogin.HSIS.BDClasse
        o.Codigo = o.ProximoRegistro()
        o.Server = "srv"
        o.Password = "segredo"
        o.DbPassword = "outra"
        o.Salva(1)
        Assert.Equal(0, o.Retorno)

        ' The table holds the encoded password; the object gives it back in plain text.
        Dim rs = Consulta("SELECT Password FROM SIS_CONFIG_B1 WHERE Codigo = ?", o.Codigo)
        Assert.NotEqual("segredo", rs.Fields("Password").Value)

        Dim l As New ZentaRia.o77ConfigB1
        l.BDConexao = CR77LibLogin.HSIS.BDConexao
        l.BDClasse = CR77LibLogin.HSIS.BDClasse
        l.TotalSet = False
        l.Codigo = o.Codigo
        l.MontaSet()
        Assert.Equal(0, l.Retorno)
        Assert.Equal("srv", l.Server)
        Assert.Equal("segredo", l.Password)
        Assert.Equal("outra", l.DbPassword)
        o.Exclui()
    End Sub

End Class
