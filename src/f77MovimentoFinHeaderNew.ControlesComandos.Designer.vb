Imports VBLibrary

Partial Friend Class f77MovimentoFinHeaderNew
	Inherits VB6Form
#Region "Código gerado pelo Windows Form Designer"

	Public WithEvents cmdDePara As VB6CommandButton
	Public WithEvents frExportacao As VB6Frame
	Public WithEvents cmdGeraExportacao As VB6CommandButton
	Public WithEvents cmdFechaExportacao As VB6CommandButton
	Public WithEvents cmdDesmFilTodos As VB6CommandButton
	Public WithEvents cmdSelFilTodos As VB6CommandButton
	Public WithEvents lstTitulos As VB6CheckedListBox
	Public WithEvents Label36 As VB6Label
	Public WithEvents cmdExportacao As VB6CommandButton
	Public WithEvents PL1 As CRPLst80.PL
	Public WithEvents CbLista As VB6ComboBox
	Public WithEvents CmdDetalhes As VB6CommandButton
	Public WithEvents CmdBusca As VB6CommandButton
	Public WithEvents MskCompet As VB6MaskEdBox
#End Region 
End Class
