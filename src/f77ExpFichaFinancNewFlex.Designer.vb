Partial Class f77ExpFichaFinancNewFlex
    Inherits VBLibrary.VB6Form

    Private components As System.ComponentModel.IContainer
    Public cmdGerar As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public cmdPLst As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public cmdCimaOuBaixo As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public cmdAdicionaOuRemove As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public lstCampos As VBLibrary.VB6ControlArray(Of VBLibrary.VB6ListBox)
    Public cmdTodSel2 As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public cmdTodDes2 As VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)
    Public OptMod As VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)
    Public WithEvents cmdGerar_000 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_002 As VBLibrary.VB6CommandButton
    Public WithEvents cmdGerar_001 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_000 As VBLibrary.VB6CommandButton
    Public WithEvents OptMod_001 As VBLibrary.VB6OptionButton
    Public WithEvents OptMod_000 As VBLibrary.VB6OptionButton
    Public WithEvents cmdCimaOuBaixo_001 As VBLibrary.VB6CommandButton
    Public WithEvents cmdCimaOuBaixo_000 As VBLibrary.VB6CommandButton
    Public WithEvents cmdAdicionaOuRemove_000 As VBLibrary.VB6CommandButton
    Public WithEvents cmdAdicionaOuRemove_001 As VBLibrary.VB6CommandButton
    Public WithEvents lstCampos_001 As VBLibrary.VB6ListBox
    Public WithEvents cmdTodSel2_001 As VBLibrary.VB6CommandButton
    Public WithEvents cmdTodDes2_001 As VBLibrary.VB6CommandButton
    Public WithEvents lstCampos_000 As VBLibrary.VB6ListBox
    Public WithEvents cmdTodSel2_000 As VBLibrary.VB6CommandButton
    Public WithEvents cmdTodDes2_000 As VBLibrary.VB6CommandButton

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        cmdGerar = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdGerar_000, cmdGerar_001})
        cmdPLst = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdPLst_002, cmdPLst_000})
        cmdCimaOuBaixo = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdCimaOuBaixo_001, cmdCimaOuBaixo_000})
        cmdAdicionaOuRemove = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdAdicionaOuRemove_000, cmdAdicionaOuRemove_001})
        lstCampos = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6ListBox)(New VBLibrary.VB6ListBox() {lstCampos_001, lstCampos_000})
        cmdTodSel2 = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdTodSel2_001, cmdTodSel2_000})
        cmdTodDes2 = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6CommandButton)(New VBLibrary.VB6CommandButton() {cmdTodDes2_001, cmdTodDes2_000})
        OptMod = New VBLibrary.VB6ControlArray(Of VBLibrary.VB6OptionButton)(New VBLibrary.VB6OptionButton() {OptMod_001, OptMod_000})
        MyBase.ObjectIsInitializing = False
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
