Option Strict Off
Option Explicit On
''' <summary>
''' Summary of the occurrences that a generation logged, titled by CTLib.CT_sTitResumo.
''' CT_iTipoResumo 1: the project allocation's log, APJ + the workstation number + .LOG in the temp folder.
''' </summary>
Friend Class f77Resumo
    Inherits VBLibrary.VB6Form

    Friend WithEvents txResumo As VBLibrary.VB6TextBox
    Friend WithEvents cmdFechar As VBLibrary.VB6CommandButton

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
        txResumo = New VBLibrary.VB6TextBox
        cmdFechar = New VBLibrary.VB6CommandButton
        txResumo.Multiline = True
        txResumo.ReadOnly = True
        txResumo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        txResumo.WordWrap = False
        txResumo.SetBounds(8, 8, 584, 320)
        cmdFechar.Text = "Fechar"
        cmdFechar.SetBounds(508, 336, 84, 24)
        Controls.AddRange(New System.Windows.Forms.Control() {txResumo, cmdFechar})
        ClientSize = New System.Drawing.Size(600, 368)
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    Private Sub Form_Load() Handles MyBase.Load
        Dim sArq As String = ""

        Text = CT_sTitResumo
        ' Only type 1 names a log; any other CT_iTipoResumo leaves sArq empty, so the text box
        ' stays blank.
        Select Case CT_iTipoResumo
            Case 1
                ' The workstation number is padded to five digits, so station 7 gives
                ' APJ00007.LOG.
                sArq = HSIS.DiretorioTemp & "APJ" & VBLibrary.VB6Methods.Format6(HSIS.NroEstacao, "0000#") & ".LOG"
        End Select
        ' A missing log is not an error: the form still opens, only with an empty box.
        If sArq <> "" AndAlso System.IO.File.Exists(sArq) Then
            txResumo.Text = System.IO.File.ReadAllText(sArq, System.Text.Encoding.Default)
        End If
    End Sub

    Private Sub cmdFechar_Click() Handles cmdFechar.Click
        Close()
    End Sub

End Class
