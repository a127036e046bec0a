' The ADODB stand-in over the test database: the ways the program reads and writes through it.
Public Class ADODBTests
    Implements IDisposable

    Private ReadOnly mCnx As New ADODB.Connection

    Public Sub New()
        mCnx.Open("Provider=MSDASQL;Server=127.0.0.1;Port=3306;User ID=zentaria;Password=zentaria;Database=" & If(Environment.GetEnvironmentVariable("ZENTARIA_BD"), "zentaria_test"))
        mCnx.Execute("CREATE TEMPORARY TABLE T_ADODB (Codigo INT, Descricao VARCHAR(40), Data DATETIME, Valor DECIMAL(15,2))", , -1)
        mCnx.Execute("INSERT INTO T_ADODB VALUES (1, 'C:\dir', '2024-02-29 10:30:00', 12.5), (2, NULL, NULL, NULL), (3, 'três', '0000-00-00', 0)", , -1)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mCnx.Close()
    End Sub

    <Fact>
    Public Sub WalksRowsWhileAnotherStatementRuns()
        Dim rs As ADODB.Recordset = mCnx.Execute("SELECT * FROM T_ADODB ORDER BY Codigo", , 0)
        Dim sLidos As String = ""
        Do While Not rs.EOF
            mCnx.Execute("UPDATE T_ADODB SET Valor = Valor + 1 WHERE Codigo = " & rs!Codigo, , -1)
            sLidos &= rs.Fields("codigo").Value & ";"
            rs.MoveNext()
        Loop
        Assert.Equal("1;2;3;", sLidos)
        Assert.Equal(8, rs.Status)
        rs.Close()
        Assert.Equal(0, rs.State)
        Assert.Equal(13.5D, CDec(mCnx.Execute("SELECT Valor FROM T_ADODB WHERE Codigo = 1").Fields("Valor").Value))
        Assert.Throws(Of IndexOutOfRangeException)(Function() mCnx.Execute("SELECT Codigo FROM T_ADODB").Fields("Nome"))
    End Sub

    <Fact>
    Public Sub GivesNullsDatesAndNumbersAsVBExpectsThem()
        Dim rs As ADODB.Recordset = mCnx.Execute("SELECT * FROM T_ADODB ORDER BY Codigo", , 0)
        Assert.Equal(New Date(2024, 2, 29, 10, 30, 0), rs!Data)
        Assert.Equal("C:\dir", rs!Descricao)
        Assert.IsType(Of Integer)(rs!Codigo)
        rs.MoveNext()
        Assert.True(IsDBNull(rs!Descricao) And IsDBNull(rs!Data) And IsDBNull(rs!Valor))
        rs.MoveNext()
        Assert.Equal(Date.MinValue, rs!Data)
        rs.MoveNext()
        Assert.True(rs.EOF)
        Assert.Throws(Of InvalidOperationException)(Function() rs!Codigo)
    End Sub

    <Fact>
    Public Sub BindsCommandParametersInOrder()
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = mCnx
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmd.CommandText = "SELECT Descricao FROM T_ADODB WHERE Codigo = ? AND Descricao = ?"
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, 0, "3"))
        cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, "três"))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Assert.Equal("três", rs!Descricao)
        rs.MoveNext()
        Assert.True(rs.EOF)
    End Sub
End Class
