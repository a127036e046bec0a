Partial Class f77GeraIntegracaoCPagarNew
	Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
	Public WithEvents cmdGeraCtbl As VBLibrary.VB6CommandButton
	Public WithEvents Picture1 As VBLibrary.VB6PictureBox
	Public WithEvents Label12 As VBLibrary.VB6Label
	Public WithEvents Label13 As VBLibrary.VB6Label
	Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
	Public WithEvents SSTab1 As VBLibrary.VB6SSTab
	Public WithEvents SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents Frame4 As VBLibrary.VB6Frame
	Public WithEvents chkEmailInformativo As VBLibrary.VB6CheckBox
	Public WithEvents Frame2 As VBLibrary.VB6Frame
	Public WithEvents opRegAlvo_002 As VBLibrary.VB6OptionButton
	Public WithEvents opRegAlvo_001 As VBLibrary.VB6OptionButton
	Public WithEvents opRegAlvo_000 As VBLibrary.VB6OptionButton
	Public WithEvents picOk As VBLibrary.VB6PictureBox
	Public WithEvents Frame1 As VBLibrary.VB6Frame
	Public WithEvents txeCompet As VBLibrary.VB6MaskEdBox
	Public WithEvents txeCompetF As VBLibrary.VB6MaskEdBox
	Public WithEvents Label14 As VBLibrary.VB6Label
	Public WithEvents Label17 As VBLibrary.VB6Label
	Public WithEvents Frame3 As VBLibrary.VB6Frame
	Public WithEvents txeDataInicio As VBLibrary.VB6MaskEdBox
	Public WithEvents txeDataFinal As VBLibrary.VB6MaskEdBox
	Public WithEvents Label3 As VBLibrary.VB6Label
	Public WithEvents Label1 As VBLibrary.VB6Label
	Public WithEvents txTpPlano As VBLibrary.VB6TextBox
	Public WithEvents txDenomGrupo As VBLibrary.VB6TextBox
	Public WithEvents cmdPLst_000 As VBLibrary.VB6CommandButton
	Public WithEvents cmdPLst_001 As VBLibrary.VB6CommandButton
	Public WithEvents PL1 As CRPLst80.PL
	Public WithEvents Label5 As VBLibrary.VB6Label
	Public WithEvents Label6 As VBLibrary.VB6Label
	Public WithEvents Label7 As VBLibrary.VB6Label
	Public WithEvents SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents Label16 As VBLibrary.VB6Label
	Public WithEvents lstEmpresa As VBLibrary.VB6CheckedListBox
	Public WithEvents cmdSelEmpTodos As VBLibrary.VB6CommandButton
	Public WithEvents cmdDesmEmpTodos As VBLibrary.VB6CommandButton
	Public WithEvents SSTab1_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents Label15 As VBLibrary.VB6Label
	Public WithEvents lstFilial As VBLibrary.VB6CheckedListBox
	Public WithEvents cmdSelFilTodos As VBLibrary.VB6CommandButton
	Public WithEvents cmdDesmFilTodos As VBLibrary.VB6CommandButton
	Public WithEvents SSTab1_TabPage3 As System.Windows.Forms.TabPage
	Public WithEvents Label2 As VBLibrary.VB6Label
	Public WithEvents Label4 As VBLibrary.VB6Label
	Public WithEvents grEspPg As VBLibrary.VB6MSFlexGrid
	Public WithEvents SSTab1_TabPage4 As System.Windows.Forms.TabPage
	Public WithEvents Label11 As VBLibrary.VB6Label
	Public WithEvents grCot As VBLibrary.VB6MSFlexGrid
	Public WithEvents txeDtProcessamento As VBLibrary.VB6MaskEdBox
    Public WithEvents CmdDesTodasFolhas As VBLibrary.VB6CommandButton
    Public WithEvents CmdSelTodasFolhas As VBLibrary.VB6CommandButton
#End Region 
End Class
