''' <summary>
''' o77ConfigB1, which no screen opens, called as a caller would: a row of SIS_CONFIG_B1 saved and read back.
''' </summary>
Public Class ConfigB1Tests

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
