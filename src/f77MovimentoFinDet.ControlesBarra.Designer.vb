Partial Friend Class f77MovimentoFinDet
    Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
    Public WithEvents Label2 As VBLibrary.VB6Label
	Public WithEvents Picture1 As VBLibrary.VB6PictureBox
	
	Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
#End Region
End Class
