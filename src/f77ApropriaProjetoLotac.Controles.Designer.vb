Imports VBLibrary

Partial Friend Class f77ApropriaProjetoLotac
    Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "

    Public WithEvents Picture1 As VB6PictureBox
    Public WithEvents Label12 As VB6Label
    Public WithEvents Label13 As VB6Label
    Public WithEvents SSTab1 As VB6SSTab
    Public WithEvents SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents lstEmpresa As VB6CheckedListBox
    Public WithEvents cmdSelEmpTodos As VB6CommandButton
    Public WithEvents cmdDesmEmpTodos As VB6CommandButton
    Public WithEvents SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents cmdDesTodos As VB6CommandButton
    Public WithEvents cmdSelTodos As VB6CommandButton
    Public WithEvents lstTpFolha As VB6CheckedListBox
    Public WithEvents SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Label4 As VB6Label
    Public WithEvents Label3 As VB6Label
    Public WithEvents Label5 As VB6Label
    Public WithEvents txeCompet As VB6MaskEdBox
    Public WithEvents grCot As VB6MSFlexGrid
    Public WithEvents picOk As VB6PictureBox
    Public WithEvents cmdBuscaFolhas As VB6CommandButton
    Public WithEvents CmdSelTodasFolhas As VB6CommandButton
    Public WithEvents CmdDesTodasFolhas As VB6CommandButton
    Public WithEvents SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents cmdPLst_000 As VB6CommandButton
    Public WithEvents txNomeProjeto As VB6TextBox
    Public WithEvents Frame4 As VB6Frame
    Public WithEvents txCodIndic As VB6TextBox
    Public WithEvents cmdCotacao As VB6CommandButton
    Public WithEvents txValorCotac As VB6TextBox
    Public WithEvents txMultiplCotac As VB6TextBox
    Public WithEvents txDivisCotac As VB6TextBox
    Public WithEvents txNomeIndic As VB6TextBox
    Public WithEvents cmdPLst_001 As VB6CommandButton
    Public WithEvents txeDataCotac As VB6MaskEdBox
    Public WithEvents Label9 As VB6Label
    Public WithEvents Label7 As VB6Label
    Public WithEvents Label2 As VB6Label
    Public WithEvents Label1 As VB6Label
    Public WithEvents Label6 As VB6Label
    Public WithEvents Label8 As VB6Label
    Public WithEvents Frame2 As VB6Frame
    Public WithEvents optOpc_001 As VB6OptionButton
    Public WithEvents optOpc_000 As VB6OptionButton
    Public WithEvents Frame3 As VB6Frame
    Public WithEvents opRes_001 As VB6OptionButton
    Public WithEvents opRes_000 As VB6OptionButton
    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents Label10 As VB6Label
    Public WithEvents cmdGeraRateio As VB6CommandButton
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents cmdFolhaResumo As VB6CommandButton
#End Region 
End Class
