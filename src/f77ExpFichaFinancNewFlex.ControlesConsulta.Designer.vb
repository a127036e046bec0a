Partial Friend Class f77ExpFichaFinancNewFlex
    Inherits VBLibrary.VB6Form

    Public WithEvents PL1 As CRPLst80.PL
    Public WithEvents FrameSalvaCons As VBLibrary.VB6Frame
    Public WithEvents TxNome As VBLibrary.VB6TextBox
    Public WithEvents TxCodigo As VBLibrary.VB6TextBox
    Public WithEvents Grid As VBLibrary.VB6MSFlexGrid
    Public WithEvents CRTBAR2 As CRToolBar80.CRTBAR
    Public WithEvents Label17 As VBLibrary.VB6Label
    Public WithEvents Label16 As VBLibrary.VB6Label
    Public WithEvents Label10 As VBLibrary.VB6Label
    Public WithEvents VB6Label1 As VBLibrary.VB6Label
    Public WithEvents VB6Label2 As VBLibrary.VB6Label
    Public WithEvents VB6Label3 As VBLibrary.VB6Label
    Public WithEvents VB6Label4 As VBLibrary.VB6Label
End Class
