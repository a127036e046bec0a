''' <summary>
''' Ajuda › Informações da Sessão: shows the session's values (HSIS).
''' </summary>
Friend Class f77InfoSessao
    Inherits VBLibrary.VB6Form

    Public WithEvents lblInfo As VBLibrary.VB6Label
    Public WithEvents cmdOK As VBLibrary.VB6CommandButton

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        MyBase.ObjectIsInitializing = False
    End Sub

    Private Sub InitializeComponent()
        lblInfo = New VBLibrary.VB6Label
        cmdOK = New VBLibrary.VB6CommandButton
        lblInfo.Location = New System.Drawing.Point(12, 12)
        lblInfo.Size = New System.Drawing.Size(320, 130)
        cmdOK.Location = New System.Drawing.Point(132, 150)
        cmdOK.Size = New System.Drawing.Size(80, 25)
        cmdOK.Text = "OK"
        Controls.Add(lblInfo)
        Controls.Add(cmdOK)
        AcceptButton = cmdOK
        ClientSize = New System.Drawing.Size(344, 186)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Text = "Informações da Sessão"
    End Sub

    Private Sub Form_Load() Handles MyBase.Load
        ' The text is built once, when the form loads, so it shows the session values as they were
        ' then and does not follow later changes. The six lines are joined with vbCrLf.
        lblInfo.Text = "Usuário: " & HSIS.UsrNome & " (" & HSIS.UsrNomeNivel & ")" & vbCrLf &
            "Empresa: " & HSIS.CodEmpresa & " - " & HSIS.NomeEmpresa & vbCrLf &
            "Módulo: " & HSIS.NroModulo & "   Versão: " & HSIS.VERSAO & vbCrLf &
            "Estação: " & HSIS.NroEstacao & vbCrLf &
            "Customização: " & HSIS.CustomID & vbCrLf &
            "Classe do banco de dados: " & HSIS.BDClasse
    End Sub

    Private Sub cmdOK_Click() Handles cmdOK.Click
        ' cmdOK is also the AcceptButton, so pressing Enter ends up here too.
        Close()
    End Sub

End Class
