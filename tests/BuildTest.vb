Public Class BuildTest
    <Fact>
    Public Sub Starts()
        Assert.NotNull(GetType(ZentaRia.Inicio))
    End Sub
End Class
