Partial Friend Class f77ExpFichaFinancNewFlex
    Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
    Public WithEvents cmdSalvaCons As VBLibrary.VB6CommandButton
    Public WithEvents Frame11 As VBLibrary.VB6Frame
    Public WithEvents cmdInicializaFiltros As VBLibrary.VB6CommandButton
    Public WithEvents Frame9 As VBLibrary.VB6Frame
    Public WithEvents TxCodConsulta As VBLibrary.VB6TextBox
    Public WithEvents TxNomeConsulta As VBLibrary.VB6TextBox
    Public WithEvents chkInibeDataPagamento As VBLibrary.VB6CheckBox
    Public WithEvents Frame6 As VBLibrary.VB6Frame
    Public WithEvents txDenomGrupo As VBLibrary.VB6TextBox
    Public WithEvents Label7 As VBLibrary.VB6Label
    Public WithEvents Frame5 As VBLibrary.VB6Frame
    Public WithEvents mskCompetFinal As VBLibrary.VB6MaskEdBox
    Public WithEvents mskCompet As VBLibrary.VB6MaskEdBox
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents lblTitulo As VBLibrary.VB6Label
    Public WithEvents Label5 As VBLibrary.VB6Label
    Public WithEvents SSTab1 As VBLibrary.VB6SSTab
    Public WithEvents SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents SSTab2 As VBLibrary.VB6SSTab
    Public WithEvents SSTab2_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents Frame8 As VBLibrary.VB6Frame
    Public WithEvents chkConsolidado As VBLibrary.VB6CheckBox
    Public WithEvents Frame1 As VBLibrary.VB6Frame
    Public WithEvents chkIncluiCC As VBLibrary.VB6CheckBox
    Public WithEvents chkQuebraEFG As VBLibrary.VB6CheckBox
    Public WithEvents chkQuebraE As VBLibrary.VB6CheckBox
    Public WithEvents chkQuebraEF As VBLibrary.VB6CheckBox
    Public WithEvents chkAlfa As VBLibrary.VB6CheckBox
    Public WithEvents chkDesprezaFilial As VBLibrary.VB6CheckBox
    Public WithEvents chkDesprezaLotacao As VBLibrary.VB6CheckBox
    Public WithEvents chkQuebraEFL As VBLibrary.VB6CheckBox
    Public WithEvents SSTab2_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents cmdDesmEmpTodos As VBLibrary.VB6CommandButton
    Public WithEvents cmdSelEmpTodos As VBLibrary.VB6CommandButton
    Public WithEvents lstEmpresa As VBLibrary.VB6CheckedListBox
    Public WithEvents SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Frame7 As VBLibrary.VB6Frame
    Public WithEvents txeDtPgFinal As VBLibrary.VB6MaskEdBox
    Public WithEvents txeDtPgInicial As VBLibrary.VB6MaskEdBox
    Public WithEvents Label6 As VBLibrary.VB6Label
    Public WithEvents Label9 As VBLibrary.VB6Label
    Public WithEvents Frame3 As VBLibrary.VB6Frame
    Public WithEvents LstMO As VBLibrary.VB6CheckedListBox
    Public WithEvents cmdSelMO As VBLibrary.VB6CommandButton
    Public WithEvents cmdDesMO As VBLibrary.VB6CommandButton
    Public WithEvents Frame2 As VBLibrary.VB6Frame
    Public WithEvents LstSit As VBLibrary.VB6CheckedListBox
    Public WithEvents CmdSelSit As VBLibrary.VB6CommandButton
    Public WithEvents CmdDesmSit As VBLibrary.VB6CommandButton
    Public WithEvents Frame4 As VBLibrary.VB6Frame
    Public WithEvents mskDtInicial As VBLibrary.VB6MaskEdBox
#End Region
End Class
