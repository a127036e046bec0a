<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the session once on the test database (ZENTARIA_BD, or zentaria_test) as the program's
''' start does, and chooses the seed's company; answers the dialogs that tests open.
''' </summary>
Public Module BaseTeste

    Private mAberta As Boolean

    Public Sub AbreSessao()
        If mAberta Then Exit Sub
        Dim sBanco As String = Environ("ZENTARIA_BD")
        If sBanco = "" Then sBanco = "zentaria_test"
        Assert.True(ZentaRia.Inicio.fAbreSessao(sBanco))
        CR77LibLogin.HSIS.CodEmpresa = CR77LibLogin.HSIS.BDConexao.Execute("SELECT MIN(empCodEmpresa) FROM EMPRESA").Fields(0).Value
        Assert.True(CR77LibView.CR_f77IniciaEmpresa())
        CR77Lib.oAudit.CR_aCodEmpresa = CR77LibLogin.HSIS.CodEmpresa
        mAberta = True
    End Sub

    ''' <summary>Runs pSql on the session's connection with pValores bound in order to its ? markers.</summary>
    Public Function Consulta(ByVal pSql As String, ByVal ParamArray pValores() As Object) As ADODB.Recordset
        Dim oCmd As New ADODB.Command With {.ActiveConnection = CR77LibLogin.HSIS.BDConexao, .CommandText = pSql}
        For Each vValor In pValores
            oCmd.Parameters.Append(oCmd.CreateParameter(, ADODB.DataTypeEnum.adVarChar, , , vValor))
        Next
        Return oCmd.Execute()
    End Function

    ''' <summary>The captions of the dialogs answered since the last call of Responde.</summary>
    Public ReadOnly Dialogos As New List(Of String)
    ''' <summary>The texts of those dialogs' controls, one string a dialog.</summary>
    Public ReadOnly Textos As New List(Of String)
    ''' <summary>The caption of a dialog that Atende answers itself, which this timer leaves open.</summary>
    Public Atendido As String
    Private WithEvents mTimer As System.Windows.Forms.Timer
    Private mResposta As System.Windows.Forms.DialogResult

    ''' <summary>From now on, closes every modal dialog (message boxes included) with pResposta.</summary>
    Public Sub Responde(ByVal pResposta As System.Windows.Forms.DialogResult)
        Dialogos.Clear()
        Textos.Clear()
        Atendido = Nothing
        mResposta = pResposta
        If Not mTimer Is Nothing Then mTimer.Dispose()
        mTimer = New System.Windows.Forms.Timer With {.Interval = 200}
        mTimer.Start()
    End Sub

    Private Function fTextos(ByVal pControle As System.Windows.Forms.Control) As String
        For Each c As System.Windows.Forms.Control In pControle.Controls
            fTextos &= " " & c.Text & fTextos(c)
        Next
    End Function

    Private Sub mTimer_Tick() Handles mTimer.Tick
        Dim lForms As New List(Of System.Windows.Forms.Form)
        For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If f.Modal And (Atendido Is Nothing OrElse f.Text <> Atendido) Then lForms.Add(f)
        Next
        For Each f In lForms
            Dialogos.Add(f.Text)
            Textos.Add(fTextos(f))
            f.DialogResult = mResposta
            f.Close()
        Next
    End Sub

End Module
