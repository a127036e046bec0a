Partial Friend Class f77GeraContabilizacao
    Inherits VBLibrary.VB6Form
#Region "Código gerado pelo Windows Form Designer "
    Public WithEvents SSTab1 As VBLibrary.VB6SSTab
    Public WithEvents SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents cmdBuscaFolhas As VBLibrary.VB6CommandButton
	Public WithEvents grCot As VBLibrary.VB6MSFlexGrid
	Public WithEvents txeCompet As VBLibrary.VB6MaskEdBox
	Public WithEvents Label4 As VBLibrary.VB6Label
	Public WithEvents Label3 As VBLibrary.VB6Label
	Public WithEvents Label5 As VBLibrary.VB6Label
	Public WithEvents SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents Label7 As VBLibrary.VB6Label
	Public WithEvents Label6 As VBLibrary.VB6Label
	Public WithEvents lblGrupo As VBLibrary.VB6Label
    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents frCmpUs101 As VBLibrary.VB6Frame
    Public WithEvents chkCmpUs101 As VBLibrary.VB6CheckBox
    Public WithEvents txNroFilial As VBLibrary.VB6TextBox
    Public WithEvents lbSemestre As VBLibrary.VB6Label
    Public WithEvents cmdPLst_001 As VBLibrary.VB6CommandButton
    Public WithEvents cmdPLst_000 As VBLibrary.VB6CommandButton
    Public WithEvents txDenomGrupo As VBLibrary.VB6TextBox
    Public WithEvents txTpPlano As VBLibrary.VB6TextBox
    Public WithEvents frPlanoAux As VBLibrary.VB6Frame
    Public WithEvents cmdPLst_002 As VBLibrary.VB6CommandButton
    Public WithEvents txTpPlanoAux As VBLibrary.VB6TextBox
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Frame2 As VBLibrary.VB6Frame
	Public WithEvents opGeracao_003 As VBLibrary.VB6OptionButton
	Public WithEvents opGeracao_000 As VBLibrary.VB6OptionButton
	Public WithEvents opGeracao_001 As VBLibrary.VB6OptionButton
	Public WithEvents opGeracao_002 As VBLibrary.VB6OptionButton
	Public WithEvents Frame1 As VBLibrary.VB6Frame
	Public WithEvents opContbl_002 As VBLibrary.VB6OptionButton
	Public WithEvents opContbl_000 As VBLibrary.VB6OptionButton
	Public WithEvents opContbl_001 As VBLibrary.VB6OptionButton
	Public WithEvents txGrupo As VBLibrary.VB6TextBox
	Public WithEvents cmdPLst_003 As VBLibrary.VB6CommandButton
	Public WithEvents picOk As VBLibrary.VB6PictureBox
    Public WithEvents cmdGeraCtbl As VBLibrary.VB6CommandButton
    Public WithEvents CheckGeraCUS As VBLibrary.VB6CheckBox
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label12 As VBLibrary.VB6Label
    Public WithEvents Label13 As VBLibrary.VB6Label
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
#End Region 
End Class
