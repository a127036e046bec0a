Imports VBLibrary

Partial Friend Class f77CadEspeciePagto
	Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
	Public WithEvents Picture1 As VBLibrary.VB6PictureBox
	Public WithEvents Label96 As VBLibrary.VB6Label
	Public WithEvents lblTitulo As VBLibrary.VB6Label
	Public WithEvents grEspPg As VBLibrary.VB6MSFlexGrid
	Public WithEvents PL1 As CRPLst80.PL
	Public WithEvents SSTab1 As VBLibrary.VB6SSTab
	Public WithEvents SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents Frame16 As VBLibrary.VB6Frame
	Public WithEvents opAnexarArqDoc_001 As VBLibrary.VB6OptionButton
	Public WithEvents Frame14 As VBLibrary.VB6Frame
	Public WithEvents txCodAutorizador As VBLibrary.VB6TextBox
	Public WithEvents cmdPLst_001 As VBLibrary.VB6CommandButton
	Public WithEvents Label23 As VBLibrary.VB6Label
	Public WithEvents lblAutorizador As VBLibrary.VB6Label
	Public WithEvents Frame6 As VBLibrary.VB6Frame
	Public WithEvents txNroSeqTitulo As VBLibrary.VB6TextBox
	Public WithEvents Label24 As VBLibrary.VB6Label
	Public WithEvents Frame4 As VBLibrary.VB6Frame
	Public WithEvents chkEmailUsr As VBLibrary.VB6CheckBox
	Public WithEvents chkEmailAprov As VBLibrary.VB6CheckBox
	Public WithEvents Frame3 As VBLibrary.VB6Frame
	Public WithEvents frGerTituloHeaderGlobal As VBLibrary.VB6Frame
	Public WithEvents cmdPLst_000 As VBLibrary.VB6CommandButton
	Public WithEvents txCodFornecedor As VBLibrary.VB6TextBox
	Public WithEvents opGerTituloHeaderGlobal_000 As VBLibrary.VB6OptionButton
	Public WithEvents lblFornecedor As VBLibrary.VB6Label
	Public WithEvents Label22 As VBLibrary.VB6Label
	Public WithEvents frGerTituloHeader As VBLibrary.VB6Frame
	Public WithEvents opGerTituloHeader_002 As VBLibrary.VB6OptionButton
	Public WithEvents opGerTituloHeader_001 As VBLibrary.VB6OptionButton
	Public WithEvents opGerTituloHeader_000 As VBLibrary.VB6OptionButton
	Public WithEvents opGerTitulo_001 As VBLibrary.VB6OptionButton
	Public WithEvents opGerTitulo_000 As VBLibrary.VB6OptionButton
	Public WithEvents chkDesabilitada As VBLibrary.VB6CheckBox
	Public WithEvents txCodEspecie As VBLibrary.VB6TextBox
	Public WithEvents txDenominacao As VBLibrary.VB6TextBox
	Public WithEvents Label18 As VBLibrary.VB6Label
	Public WithEvents Label17 As VBLibrary.VB6Label
	Public WithEvents SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents lblNatDespesa As VBLibrary.VB6Label
	Public WithEvents Label26 As VBLibrary.VB6Label
	Public WithEvents lblMoeda As VBLibrary.VB6Label
	Public WithEvents Label29 As VBLibrary.VB6Label
	Public WithEvents lblSeriePagamento As VBLibrary.VB6Label
	Public WithEvents Label31 As VBLibrary.VB6Label
	Public WithEvents lblSiglaPagamento As VBLibrary.VB6Label
	Public WithEvents Label33 As VBLibrary.VB6Label
	Public WithEvents lblSiglaAreaGeradora As VBLibrary.VB6Label
	Public WithEvents Label36 As VBLibrary.VB6Label
	Public WithEvents lblFormaPagamento As VBLibrary.VB6Label
	Public WithEvents Label38 As VBLibrary.VB6Label
	Public WithEvents Label1 As VBLibrary.VB6Label
	Public WithEvents lblStatus As VBLibrary.VB6Label
	Public WithEvents cmdPLst_006 As VBLibrary.VB6CommandButton
	Public WithEvents txNatDespesa As VBLibrary.VB6TextBox
	Public WithEvents cmdPLst_007 As VBLibrary.VB6CommandButton
	Public WithEvents txCodMoeda As VBLibrary.VB6TextBox
	Public WithEvents cmdPLst_005 As VBLibrary.VB6CommandButton
	Public WithEvents txSeriePagamento As VBLibrary.VB6TextBox
	Public WithEvents cmdPLst_004 As VBLibrary.VB6CommandButton
#End Region 
End Class
