Partial Friend Class f77MovimentoFinDet
    Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents GridDet As VBLibrary.VB6MSFlexGrid
    Public WithEvents SSTab As VBLibrary.VB6SSTab
    Public WithEvents SSTab_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents Label4 As VBLibrary.VB6Label
	Public WithEvents Label3 As VBLibrary.VB6Label
	Public WithEvents Label6 As VBLibrary.VB6Label
	Public WithEvents Label5 As VBLibrary.VB6Label
#End Region 
End Class
