Imports VBLibrary
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class f77MovimentoFinHeader
    Inherits VBLibrary.VB6Form

    Dim X As Short
    ' iCtrlExp: Controla Edição e não permite cancelar Download para
    ' outro Database
    ''' <summary>
    ''' Export panel flag. This class only reads it, and the value 1 alone means the panel is open.
    ''' </summary>
    Dim iCtrlExp As Short
    ' Variavel que controla a mudança de Status do movimento
    Dim idAltStatus As Boolean

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These control arrays group the numbered TxCampo, cmdPLst and Label1 controls. Renaming a
    ''' numbered control can break code that reaches it through its array.
    ''' </summary>
    Public TxCampo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6TextBox)
    Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public Label1 As VBLibrary.VB6ControlArray(Of VBLibrary.VB6Label)

    ''' <summary>
    ''' A new list choice replaces the shown entries. Export is blocked first, so entries picked
    ''' from the previous list are not exported against the new one.
    ''' </summary>
    Private Sub CbLista_Click() Handles CbLista.Click
        ' The export button is turned off before the reload starts, so it stays off even if the
        ' reload below raises an error. Nothing in this handler turns it back on.
        cmdExportacao.Enabled = False
        ' This calls the search handler directly, so changing the list choice runs the same reload
        ' as pressing the search button.
        CmdBusca_Click()
    End Sub

    ''' <summary>
    ''' This runs on every focus gain, so the message can appear each time the list is entered while
    ''' the flag stays at 1.
    ''' </summary>
    Private Sub CbLista_GotFocus() Handles CbLista.GotFocus
        ' Only the value 1 triggers the warning. Any other value passes silently, including the
        ' initial 0 that a Short field starts with.
        If iCtrlExp = 1 Then
            ' This only warns. Focus still reaches the list, and a later Click still reloads it
            ' and disables export even while the export panel is open.
            VB6Methods.MsgBox6("Feche a janela de exportação antes!", MsgBoxStyle.Information, "Aviso")
        End If
    End Sub

End Class
