Imports VBLibrary

''' <summary>
''' Escolha do diretório de exportação. Abre no diretório que o chamador deixou em CTLib.gsDiretorio
''' e devolve ali o diretório escolhido; Cancela o deixa como estava.
''' </summary>
Partial Friend Class f77SelDiretorio
    Inherits VBLibrary.VB6Form

    Public WithEvents lblDiretorio As VBLibrary.VB6Label
    Public WithEvents txtDiretorio As VBLibrary.VB6TextBox
    Public WithEvents cmdProcura As VBLibrary.VB6CommandButton
    Public WithEvents cmdOk As VBLibrary.VB6CommandButton
    Public WithEvents cmdCancela As VBLibrary.VB6CommandButton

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
        Me.lblDiretorio = New VBLibrary.VB6Label()
        Me.txtDiretorio = New VBLibrary.VB6TextBox()
        Me.cmdProcura = New VBLibrary.VB6CommandButton()
        Me.cmdOk = New VBLibrary.VB6CommandButton()
        Me.cmdCancela = New VBLibrary.VB6CommandButton()
        Me.SuspendLayout()
        Me.lblDiretorio.Location = New System.Drawing.Point(8, 12)
        Me.lblDiretorio.Size = New System.Drawing.Size(80, 13)
        Me.lblDiretorio.Text = "Diretório:"
        Me.txtDiretorio.Location = New System.Drawing.Point(8, 30)
        Me.txtDiretorio.Size = New System.Drawing.Size(330, 20)
        Me.cmdProcura.Location = New System.Drawing.Point(342, 28)
        Me.cmdProcura.Size = New System.Drawing.Size(30, 23)
        Me.cmdProcura.Text = "..."
        Me.cmdOk.Location = New System.Drawing.Point(216, 62)
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.Text = "OK"
        Me.cmdCancela.Location = New System.Drawing.Point(297, 62)
        Me.cmdCancela.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancela.Text = "Cancela"
        Me.ClientSize = New System.Drawing.Size(380, 94)
        Me.Controls.Add(Me.lblDiretorio)
        Me.Controls.Add(Me.txtDiretorio)
        Me.Controls.Add(Me.cmdProcura)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancela)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f77SelDiretorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleção de Diretório"
        Me.ResumeLayout(False)
    End Sub

    Private Sub Form_Load() Handles MyBase.Load
        txtDiretorio.Text = CTLib.gsDiretorio
    End Sub

    Private Sub cmdProcura_Click() Handles cmdProcura.Click
        Using dlg As New System.Windows.Forms.FolderBrowserDialog
            ' The browser starts at the typed path; if the user cancels it, the text box keeps
            ' what was already there.
            dlg.SelectedPath = txtDiretorio.Text
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then txtDiretorio.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub cmdOk_Click() Handles cmdOk.Click
        ' The check uses the trimmed text, the same value stored below, so surrounding spaces
        ' never reach gsDiretorio; an empty box fails Directory.Exists and keeps the form open.
        If Not System.IO.Directory.Exists(Trim(txtDiretorio.Text)) Then
            VB6Methods.MsgBox6("Diretório não encontrado!", MsgBoxStyle.Exclamation, "Aviso")
            Exit Sub
        End If
        CTLib.gsDiretorio = Trim(txtDiretorio.Text)
        ' gsDiretorio changes only here, after the existence check, so the caller reads back
        ' either its own value or a directory that existed when OK was pressed.
        VB6Methods.Unload6(Me)
    End Sub

    Private Sub cmdCancela_Click() Handles cmdCancela.Click
        VB6Methods.Unload6(Me)
    End Sub

End Class
